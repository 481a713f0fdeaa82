Imports SelriTro.Util

Public Class ConfigurazioneTests

    ''' <summary>
    ''' GetTempFileName creates an empty, uniquely named file, which is then overwritten with the
    ''' given XML.
    ''' </summary>
    Private Shared Function FileLingua(ByVal contenuto As String) As String
        Dim percorso As String = Path.GetTempFileName()
        File.WriteAllText(percorso, contenuto)
        Return percorso
    End Function

    <Fact>
    Public Sub TabellaDiTraduzioneCaricataELetta()
        Dim percorso As String = FileLingua("<Italiano><Nuovo>Nuovo record</Nuovo><btnOk>Chiudi</btnOk></Italiano>")
        ' A fresh, empty table, so entries left by other tests cannot satisfy the lookups below.
        Dichiarazioni.APP_LanguageItems = New Dictionary(Of String, String)
        Configurazione.LoadLanguageItems(percorso)
        Assert.Equal("Nuovo record", Traduzione.Rl("Nuovo"))
        ' The element is btnOk but the key asked for is BTNOK, so the lookup ignores case.
        Assert.Equal("Chiudi", Traduzione.Rl("BTNOK"))
        ' An unknown key comes back as itself. Nothing gives an empty string, and a number gives
        ' its own text.
        Assert.Equal("Sconosciuta", Traduzione.Rl("Sconosciuta"))
        Assert.Equal("", Traduzione.Rl(Nothing))
        Assert.Equal("8790", Traduzione.Rl(8790))
        ' Returnlingua gives the name of the root element. For a file that does not exist it gives
        ' the fixed text "9358" instead.
        Assert.Equal("Italiano", FunzioniComuni.Returnlingua(percorso))
        Assert.Equal("9358", FunzioniComuni.Returnlingua(Path.Combine(Path.GetTempPath(), "manca.xml")))
        ' With no table at all, Rl returns the key unchanged.
        Dichiarazioni.APP_LanguageItems = Nothing
        Assert.Equal("Nuovo", Traduzione.Rl("Nuovo"))

        ' Nuovo appears twice here, to trigger the duplicate message.
        percorso = FileLingua("<Italiano><Nuovo>Nuovo record</Nuovo><Nuovo>Altro</Nuovo><btnOk>Chiudi</btnOk></Italiano>")
        Dichiarazioni.APP_LanguageItems = New Dictionary(Of String, String)
        Interfaccia.SuThreadUi(Sub()
                                   ' Premi is set up before LoadLanguageItems, because the message
                                   ' box opens during that call. messaggio is read only
                                   ' afterwards.
                                   Dim messaggio As Interfaccia.Dialogo = Interfaccia.Premi("OK")
                                   Configurazione.LoadLanguageItems(percorso)
                                   Assert.StartsWith("Nuovo Item Trovato due Volte", messaggio.Testo)
                               End Sub)
        ' After the duplicate, the first value is kept and the elements that follow are still
        ' loaded.
        Assert.Equal("Nuovo record", Traduzione.Rl("Nuovo"))
        Assert.Equal("Chiudi", Traduzione.Rl("btnOk"))
        Dichiarazioni.APP_LanguageItems = Nothing
    End Sub

    <Fact>
    Public Sub ConfigurazioneSalvataERiletta()
        Dim percorso As String = Path.GetTempFileName()
        ' Only some properties are set. The Save/LoadFromFile round trip must bring them back
        ' unchanged.
        Dim cfg As New Configurazione With {.Company = "Ditta Prova Srl", .Server = "localhost", .Security = True, .Sizeorizzontale = 800, .Usaformpersonalizzate = True}
        Configurazione.Save(percorso, cfg)
        Dim letta As Configurazione = Configurazione.LoadFromFile(percorso)
        Assert.Equal("Ditta Prova Srl", letta.Company)
        Assert.Equal("localhost", letta.Server)
        Assert.True(letta.Security)
        Assert.Equal(800, letta.Sizeorizzontale)
        Assert.True(letta.Usaformpersonalizzate)
        ' Language and Verificautenti were never set, so these two asserts check the values the
        ' reloaded object carries by default.
        Assert.Equal("Italiano", letta.Language)
        Assert.True(letta.Verificautenti)
    End Sub

    <Fact>
    Public Sub ModuliAttiviDaiCodici()
        ' APP_DEMO and APP_MODULISOFTWARE are shared globals that ModuliAttivati reads when it is
        ' constructed. The codes are separated by semicolons: SASS turns on isAssistenza and SDOC
        ' turns on isDocumenti.
        Dichiarazioni.APP_DEMO = False
        Dichiarazioni.APP_MODULISOFTWARE = "SASS;SDOC"
        Dim moduli As New ModuliAttivati
        Assert.True(moduli.isAssistenza)
        Assert.True(moduli.isDocumenti)
        Assert.False(moduli.isContabilita)
        Assert.False(moduli.isTrasporti)
        ' Visibile answers Always for "XD", and Never for "XY" and for an empty code.
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, ModuliAttivati.Visibile("XD"))
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, ModuliAttivati.Visibile("XY"))
        Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, ModuliAttivati.Visibile(""))
        ' In demo mode isMedicinalavoro is true even though no code for it is in the list. The
        ' flag is then reset because other tests read it.
        Dichiarazioni.APP_DEMO = True
        Assert.True(New ModuliAttivati().isMedicinalavoro)
        Dichiarazioni.APP_DEMO = False
    End Sub

End Class
