-- Part of the SQL Server stand-in: the ERP's procedure that deletes an order with its positions.
-- parameters: @xmlParameter, @kBestellung
DELETE FROM tBestellpos WHERE kBestellung = @kBestellung;
DELETE FROM tBestellung WHERE kBestellung = @kBestellung;
