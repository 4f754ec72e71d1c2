-- Part of the SQL Server stand-in: the ERP's procedure that gives the next number of a company's
-- number range; an unknown range gives NULL.
-- parameters: @cName, @kFirma, @nHook, @cNummer OUTPUT
UPDATE tLaufendeNummer SET nNummer = nNummer + 1 WHERE cName = @cName AND kFirma = @kFirma;
SELECT cPrefix || nNummer AS cNummer FROM tLaufendeNummer WHERE cName = @cName AND kFirma = @kFirma;
