-- Part of the SQL Server stand-in: the ERP's procedure that gives the next key of a named key range;
-- a new range starts at 1.
-- parameters: @cName, @pk OUTPUT
INSERT INTO tSchluessel (cName, kLetzter) SELECT @cName, 0 WHERE NOT EXISTS (SELECT 1 FROM tSchluessel WHERE cName = @cName);
UPDATE tSchluessel SET kLetzter = kLetzter + 1 WHERE cName = @cName;
SELECT kLetzter AS pk FROM tSchluessel WHERE cName = @cName;
