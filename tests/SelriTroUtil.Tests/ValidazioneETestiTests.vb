Imports SelriTro.Util

Public Class ValidazioneTests

    <Fact>
    Public Sub CampiTestoValidatiSecondoLeRegole()
        ' An address whose domain has no dot, such as x@y, fails. An empty string passes as an
        ' optional field that was left blank.
        Assert.True(Validazione.IsEmail("nome@dominio.it"))
        Assert.False(Validazione.IsEmail("x@y"))
        Assert.True(Validazione.IsEmail(""))
        ' A partita IVA of 11 digits passes and one of ten digits fails.
        Assert.True(Validazione.IsPartitaiva("12345678901"))
        Assert.False(Validazione.IsPartitaiva("1234567890"))
        ' The codice fiscale needs 16 characters; the same text cut to 15 fails.
        Assert.True(Validazione.IsCodicefiscale("RSSMRA80A01H501U"))
        Assert.False(Validazione.IsCodicefiscale("RSSMRA80A01H501"))
        ' ValidaIsPresent rejects empty text. The second argument is the field's name.
        Assert.False(Validazione.ValidaIsPresent("", "campo"))
        Assert.True(Validazione.ValidaIsPresent("a", "campo"))
        Assert.False(Validazione.ValidaIsPiva("123", "piva"))
        ' An empty value passes the partita IVA check, so that field is optional.
        Assert.True(Validazione.ValidaIsPiva("", "piva"))
        ' ValidaIsCf also accepts an 11-digit value, while 12 digits match neither form.
        Assert.True(Validazione.ValidaIsCf("12345678901", "cf"))
        Assert.False(Validazione.ValidaIsCf("123456789012", "cf"))
        Assert.False(Validazione.ValidaisEmail("senzachiocciola.it", "email"))
        ' The comparison is strict: equal values fail, and 10.01 against 10 passes.
        Assert.False(Validazione.ValidaIsMaggioreDi(10D, 10D))
        Assert.True(Validazione.ValidaIsMaggioreDi(10.01D, 10D))
    End Sub

    <Fact>
    Public Sub DateConfrontateConInizioEFine()
        ' A culture that reads the month first: the checks must not depend on it.
        Dim cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Changing CurrentCulture affects only this thread, and the Finally block restores it for
        ' the tests that follow.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Assert.True(Validazione.ValidaIsdatePresent(New Date(2024, 3, 1), "data"))
            ' Years far in the past are rejected: 900 in the form with a field name, 1700 in the
            ' form without one.
            Assert.False(Validazione.ValidaIsdatePresent(New Date(900, 1, 1), "data"))
            Assert.True(Validazione.ValidaIsdatePresent(New Date(2024, 3, 1)))
            Assert.False(Validazione.ValidaIsdatePresent(New Date(1700, 1, 1)))
            ' Equal start and end dates pass. Date.MinValue as the start counts as missing and
            ' fails.
            Assert.True(Validazione.ValidaDataMinMinoreDatafin(New Date(2024, 1, 1), New Date(2024, 1, 1)))
            Assert.False(Validazione.ValidaDataMinMinoreDatafin(Date.MinValue, New Date(2024, 1, 1)))
            ' The Sepresente variant needs the start strictly before the end. Date.MinValue as the
            ' end means there is no end, and that passes.
            Assert.False(Validazione.ValidaDataMinMinoreDatafinSepresente(New Date(2024, 1, 1), New Date(2024, 1, 1)))
            Assert.True(Validazione.ValidaDataMinMinoreDatafinSepresente(New Date(2024, 5, 1), Date.MinValue))
            ' The first day of the month keeps the year and the month and sets the day to 1.
            Assert.Equal(New DateTime(2024, 3, 1), FunzioniComuni.DataPrimoGiornoMese(New Date(2024, 3, 17)))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

End Class

Public Class FunzioniComuniTests

    <Fact>
    Public Sub NumeriETestiNormalizzati()
        ' SoloDueDecimali trims the text, then cuts it to two decimals after a comma without
        ' rounding, so 12,345 gives 12,34. A dot is not treated as the separator, and a whole
        ' number gets ",00".
        Assert.Equal("12,34", FunzioniComuni.SoloDueDecimali(" 12,345 "))
        Assert.Equal("12.5", FunzioniComuni.SoloDueDecimali("12.5"))
        Assert.Equal("12,00", FunzioniComuni.SoloDueDecimali("12"))
        Assert.Equal("1.5", FunzioniComuni.DecimaliSostuisciVirgolaConPunto("1,5"))
        ' The value is written with two implied decimals, so 12 becomes 1200.
        Assert.Equal("1200", FunzioniComuni.DecimaleToStringsenzaVirgola(12D))
        ' Spaces and punctuation are all removed. The spaced variant keeps inner spaces and drops
        ' only punctuation.
        Assert.Equal("ABC", FunzioniComuni.ConvertiSenzaChrSpeciali(" A.B-C "))
        Assert.Equal("Via Roma 1", FunzioniComuni.ConvertiSenzaChrSpecialiConSpazi("Via Roma, 1!"))
        ' The date is written as year, month and day, with no separators.
        Assert.Equal("20240301", Data.DataAlRovescio(New Date(2024, 3, 1)))
        ' FindType resolves a full type name to its Type and returns Nothing for an unknown name.
        Assert.Same(GetType(FunzioniComuni), FunzioniComuni.FindType("SelriTro.Util.FunzioniComuni"))
        Assert.Null(FunzioniComuni.FindType("Nessuna.Classe"))
    End Sub

    <Fact>
    Public Sub PassoProgressbarArrotondaAlPasso()
        ' 37 on a 0 to 200 range is 18.5 percent. The expected 20 is the nearest multiple of the
        ' step 5.
        Assert.Equal(20, FunzioniComuni.PassoProgressbar(37, 0, 200, 5))
        Assert.Equal(0, FunzioniComuni.PassoProgressbar(0, 0, 200, 5))
        ' An empty range, with the minimum equal to the maximum, gives 0 instead of a division by
        ' zero.
        Assert.Equal(0, FunzioniComuni.PassoProgressbar(10, 5, 5, 5))
    End Sub

    <Fact>
    Public Sub CartelleEFileVerificati()
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "selritro_" & Guid.NewGuid.ToString("N"))
        ' With True, a missing folder is created and the call succeeds.
        Assert.True(FunzioniComuni.VerificaEsistenzaDirectory(cartella, "cartella", True))
        Assert.True(Directory.Exists(cartella))
        Dim percorso As String = Path.Combine(cartella, "a.txt")
        ' The one-argument form only checks and shows no message.
        Assert.False(FunzioniComuni.VerificaEsistenzaFile(percorso))
        File.WriteAllText(percorso, "x")
        Assert.True(FunzioniComuni.VerificaEsistenzaFile(percorso))
        Assert.True(FunzioniComuni.VerificaEsistenzaFile(percorso, "file"))
        ' The failing checks show a message, so they run on the UI thread. Premi arms an OK press
        ' for the next dialog before the call that opens it, and the Dialogo it returns records
        ' whether the dialog opened and what its text was.
        Interfaccia.SuThreadUi(Sub()
                                   Dim messaggio As Interfaccia.Dialogo = Interfaccia.Premi("OK")
                                   Assert.False(FunzioniComuni.VerificaEsistenzaDirectory(Path.Combine(cartella, "manca"), "Archivio"))
                                   Assert.True(messaggio.Aperto)
                                   ' The message ends with the name passed as the second argument.
                                   Assert.EndsWith("Archivio", messaggio.Testo)
                                   messaggio = Interfaccia.Premi("OK")
                                   Assert.False(FunzioniComuni.VerificaEsistenzaFile(Path.Combine(cartella, "manca.txt"), "Documento"))
                                   Assert.EndsWith("Documento", messaggio.Testo)
                                   messaggio = Interfaccia.Premi("OK")
                                   ' A folder under a file cannot be created, so even with True
                                   ' the check fails and shows its message.
                                   Assert.False(FunzioniComuni.VerificaEsistenzaDirectory(Path.Combine(percorso, "sotto"), "Archivio", True))
                                   Assert.EndsWith("Archivio", messaggio.Testo)
                               End Sub)
    End Sub

End Class
