-- Part of the SQL Server stand-in: the ERP's procedure that rewrites one order position.
-- parameters: @kBestellpos, @kArtikel, @kBestellung, @fVKPreis, @fMwSt, @nAnzahl, @fRabatt, @cString
-- parameters: @fVKNetto, @cArtNr, @nType, @cHinweis, @nHatUpload, @cUnique, @kKonfigitem, @nDropshipping
-- parameters: @fEkNetto, @cOrderItemId, @cItemId, @cTransactionID, @kAmazonBestellungPos, @nSort
-- parameters: @kBestellStueckliste, @cISBN, @kMergeItem
UPDATE tBestellpos
SET kArtikel = @kArtikel, kBestellung = @kBestellung, fVKPreis = @fVKPreis, fMwSt = @fMwSt, nAnzahl = @nAnzahl,
    fRabatt = @fRabatt, cString = @cString, fVKNetto = @fVKNetto, cArtNr = @cArtNr, nType = @nType,
    cHinweis = @cHinweis, cUnique = @cUnique, fEkNetto = @fEkNetto, nSort = @nSort
WHERE kBestellPos = @kBestellpos;
