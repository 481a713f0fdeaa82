Imports System.ComponentModel
Imports SelriTro.Util

''' <summary>
''' Tests read and write the shared Dichiarazioni settings and the Crypto fields, so each test sets
''' every value it relies on before it calls Licenza.
''' </summary>
Public Class LicenzaTests

    <Fact>
    Public Sub VersioniECodiciDelTesto()
        ' Build returns the fourth dot-separated part, which is 45 here. It gives 0 when the text
        ' has no dots, as "145" shows.
        Assert.Equal(45, Licenza.Build("1.2.3.45"))
        Assert.Equal(0, Licenza.Build("145"))
        Assert.Equal("1", Licenza.ReturnVersion(Dichiarazioni.EnumVersione.Major, "1.2.3.4"))
        Assert.Equal("1.2", Licenza.ReturnVersion(Dichiarazioni.EnumVersione.MajorMinor, "1.2.3.4"))
        Assert.Equal("1.2.3", Licenza.ReturnVersion(Dichiarazioni.EnumVersione.MajorMinorFix, "1.2.3.4"))
        ' Text without dots yields an empty version instead of an error.
        Assert.Equal("", Licenza.ReturnVersion(Dichiarazioni.EnumVersione.Major, "senzapunti"))
        Assert.Equal("590", Licenza.Pack("abc"))
        ' Pack depends on the order of the characters, so the same letters rearranged must give a
        ' different code.
        Assert.NotEqual(Licenza.Pack("abc"), Licenza.Pack("bca"))
        ' A newline, a tab and an apostrophe become the [br], [tab] and [sq] tokens.
        Assert.Equal("a[br]b[tab][sq]", Licenza.HtmlEncode("a" & vbNewLine & "b" & vbTab & "'"))
    End Sub

    <Fact>
    Public Sub CodiciDiQuestaMacchina()
        ' This rebuilds the expected identifier on Linux: four board fields joined in a fixed
        ' order, each empty when its file is missing. On a system without these files the expected
        ' value is empty.
        Dim dmi As Func(Of String, String) = Function(n) If(File.Exists("/sys/class/dmi/id/" & n), Try2(n), "")
        Assert.Equal(dmi("board_version") & dmi("board_vendor") & dmi("board_name") & dmi("board_serial"), Licenza.RilevaIdHd())
        Dim cpu As String = Licenza.RilevaIdCPu()
        Assert.NotEqual("", cpu)
        ' Verification works on the packed form of an identifier, so the raw value "1" fails.
        Assert.True(Licenza.VerificaIdCpu(Licenza.Pack(cpu)))
        Assert.False(Licenza.VerificaIdCpu("1"))
        Assert.True(Licenza.VerificaIdHd(Licenza.Pack(Licenza.RilevaIdHd())))
        Assert.False(Licenza.VerificaIdHd("x"))
    End Sub

    ''' <summary>
    ''' A file that exists but cannot be read counts as an empty part, as it must for the expected
    ''' identifier.
    ''' </summary>
    Private Shared Function Try2(ByVal nome As String) As String
        Try
            Return File.ReadAllText("/sys/class/dmi/id/" & nome).Trim()
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sets only the fields that go into a license. The path decides where ScriviLicenza writes and
    ''' where LeggiLicenza reads.
    ''' </summary>
    Private Shared Sub PreparaDatiLicenza(ByVal percorso As String)
        Dichiarazioni.APP_LICENSEFILE = percorso
        Dichiarazioni.APP_NAME = "SelriTro Prova"
        Dichiarazioni.APP_VERSION = "1.0.0.0"
        Dichiarazioni.APP_CONFIGURAZIONE = New Configurazione With {.Company = "Ditta Prova Srl", .Indirizzo = "Via Roma 1", .Citta = "Milano", .Country = "Italia", .Partitaiva = "12345678901"}
    End Sub

    <Fact>
    Public Sub LicenzaDiUnAltraMacchinaScrittaERifiutata()
        Dim percorso As String = Path.GetTempFileName()
        PreparaDatiLicenza(percorso)
        Dichiarazioni.APP_INIZIOVALIDITA = Date.Today
        Dichiarazioni.APP_TIMEBOMB = Date.Today.AddYears(1)
        ' The identifiers "1" and "2" cannot match this machine, so the license written below must
        ' be rejected when it is read.
        Dichiarazioni.APP_IDCPU = "1"
        Dichiarazioni.APP_IDHD = "2"
        Licenza.ScriviLicenza()
        Dim righe As String() = File.ReadAllLines(percorso)
        Assert.Equal(17, righe.Length)
        ' The company name must not appear as plain text anywhere in the file.
        Assert.DoesNotContain("Ditta Prova Srl", File.ReadAllText(percorso))
        Crypto.Key = Dichiarazioni.APP_LICENSEKEY
        Crypto.Content = righe(0)
        ' The first line decrypts with APP_LICENSEKEY to the company name with "0" in front of it.
        Assert.True(Crypto.DecryptString())
        Assert.Equal("0Ditta Prova Srl", Crypto.Content)
        Crypto.Content = "non cifrato"
        ' Text that is not ciphertext makes DecryptString return False instead of throwing.
        Assert.False(Crypto.DecryptString())
        ' Reading fails because the stored identifiers differ from this machine's, and that leaves
        ' the program in demo mode.
        Assert.False(Licenza.LeggiLicenza())
        Assert.True(Licenza.VersioneDimostrativa())
    End Sub

    <Fact>
    Public Sub LicenzaMancanteOEstraneaRifiutata()
        ' A new random name ensures that the license file does not exist.
        PreparaDatiLicenza(Path.Combine(Path.GetTempPath(), "manca_" & Guid.NewGuid.ToString("N") & ".lic"))
        Assert.False(Licenza.LeggiLicenza())
        Assert.True(Licenza.VersioneDimostrativa())
        ' Without a valid license, constructing Data throws LicenseException.
        Assert.Throws(Of LicenseException)(Function() New Data())
        Dim estranea As String = Path.GetTempFileName()
        ' A file that ScriviLicenza did not write must also be rejected: its first line is not
        ' ciphertext and its second is plain base64.
        File.WriteAllLines(estranea, {"riga estranea", Convert.ToBase64String(New Byte(15) {})})
        Dichiarazioni.APP_LICENSEFILE = estranea
        Assert.False(Licenza.LeggiLicenza())
    End Sub

End Class
