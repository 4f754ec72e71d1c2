-- Part of the SQL Server stand-in: the ERP's procedure that deletes one order position.
-- parameters: @xml, @kPos
DELETE FROM tBestellpos WHERE kBestellPos = @kPos;
