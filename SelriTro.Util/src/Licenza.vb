Imports System.ComponentModel

''' <summary>
''' Writes and checks an encrypted licence file with one field per line, bound to the configured
''' customer data, application name and version, validity dates and hardware identifiers.
''' ScriviLicenza encrypts each field with a numeric prefix and writes them in order. LeggiLicenza
''' decrypts the non-empty lines, matches each one by its line count against Dichiarazioni values,
''' and stores some fields back into Dichiarazioni. Hardware checks read WMI properties and compare
''' their Pack checksum. Crypto holds the algorithm, encoding and key as shared state, so both
''' routines set them before any CriptaStringa call; LeggiLicenza also keeps an encrypted copy of
''' the last start date in a database record.
''' </summary>
<LicenseProvider(GetType(RegistroDLX))> _
Public Module Licenza
    ''' <summary>
    ''' Line numbers counted from 1 over the non-empty lines LeggiLicenza reads; some Case labels
    ''' there use literal numbers instead of these names.
    ''' </summary>
    Private Const POS_COMPANY As Integer = 1
    Private Const POS_INDIRIZZO As Integer = 2
    Private Const POS_CITTA As Integer = 3
    Private Const POS_COUNTRY As Integer = 4
    Private Const POS_PARTITAIVA As Integer = 5
    Private Const POS_EMAIL As Integer = 6
    Private Const POS_WEB As Integer = 7
    Private Const POS_TELEFONO As Integer = 8
    Private Const POS_FAX As Integer = 9
    Private Const POS_APPNAME As Integer = 10
    Private Const POS_APPVERSION As Integer = 11
    Private Const POS_CRIPTEDCHECK As Integer = 12
    Private Const POS_INIZIOVALIDITA As Integer = 13
    Private Const POS_LICENZEUSER As Integer = 14
    Private Const POS_IDCPU As Integer = 15
    Private Const POS_IDHD As Integer = 16
    Private Const POS_MODULISOFTWARE As Integer = 17
    ' Separatori che HtmlEncode sostituisce nel testo della richiesta
    Private Const NL As String = vbNewLine
    Private Const TAB As String = vbTab

    Public Function Build(ByVal versionedaanalizzare As String) As Integer

        Dim posizione As Integer = InStrRev(versionedaanalizzare, ".")
        If posizione > 0 Then
            Return CInt(Right(versionedaanalizzare, Len(versionedaanalizzare) - posizione))
        Else
            Return 0
        End If
    End Function

    Public Function ReturnVersion(ByVal versionerichiesta As Dichiarazioni.EnumVersione, ByVal versionedaanalizzare As String) As String
        Dim posizione As Integer
        Dim risultato As String = ""
        Try
            posizione = InStr(versionedaanalizzare, ".")

            If versionerichiesta = Dichiarazioni.EnumVersione.Major Then
                risultato = Left(versionedaanalizzare, posizione - 1)
                Exit Try
            End If
            posizione = InStr(posizione + 1, versionedaanalizzare, ".")
            If versionerichiesta = Dichiarazioni.EnumVersione.MajorMinor Then
                risultato = Left(versionedaanalizzare, posizione - 1)
                Exit Try
            End If

            posizione = InStr(posizione + 1, versionedaanalizzare, ".")
            If versionerichiesta = Dichiarazioni.EnumVersione.MajorMinorFix Then
                risultato = Left(versionedaanalizzare, posizione - 1)
                Exit Try
            End If
        Catch ex As Exception
            ' Reached when a required dot is missing: InStr returns 0, so Left receives -1 and
            ' throws.
            Return ""
        End Try
        ' Any other enum value passes all three tests and returns the empty initial value.
        Return risultato
    End Function

    ''' <summary>
    ''' Returns the uidName property of the first WMI instance of className whose pvName property
    ''' reads as empty text, or "" when no instance qualifies.
    ''' </summary>
    Private Function GetInfoHD(ByVal className As String, ByVal uidName As String, ByVal pvName As String) As String
        Dim result As String = ""
        Dim cls As New System.Management.ManagementClass(className)
        Dim Instances As System.Management.ManagementObjectCollection = cls.GetInstances
        For Each inst As System.Management.ManagementObject In Instances
            If inst(pvName).ToString = "" Then
                If result = "" Then
                    Try
                        result = inst(uidName).ToString
                        Exit For

                    Catch Ex As Exception
                    End Try
                End If
            End If

        Next
        Return result
    End Function
    ''' <summary>
    ''' Reads uidName from the instances in turn. A null or missing value throws inside the Try and
    ''' the loop moves on to the next instance, but the first value that converts ends the search
    ''' even if it is empty text.
    ''' </summary>
    Private Function GetInfo(ByVal className As String, ByVal uidName As String) As String
        Dim result As String = ""
        Dim cls As New System.Management.ManagementClass(className)
        Dim Instances As System.Management.ManagementObjectCollection = cls.GetInstances
        For Each inst As System.Management.ManagementObject In Instances
            If result = "" Then
                Try
                    result = inst(uidName).ToString
                    Exit For
                Catch Ex As Exception
                End Try
            End If

        Next
        Return result
    End Function

    ''' <summary>
    ''' Tries ProcessorID on CIM_Processor, then on Win32_Processor, then UniqueId and ProcessorId.
    ''' </summary>
    Public Function RilevaIdCPu() As String
        Dim appo As String

        appo = GetInfo("CIM_Processor", "ProcessorID")
        If appo = "" Then
            appo = GetInfo("Win32_Processor", "ProcessorID")
            If appo = "" Then
                appo = GetInfo("Win32_Processor", "UniqueId")
                If appo = "" Then
                    appo = GetInfo("Win32_Processor", "ProcessorId")
                End If
                ' Runs whenever both ProcessorID lookups came back empty, whether or not a later
                ' lookup succeeded, so the result then joins id and name text.
                appo = appo + GetInfo("Win32_Processor", "Name")
            End If
        End If
        Return appo
    End Function

    ''' <summary>
    ''' Joins the board's model, manufacturer, name and serial number as GetInfo reads them, with no
    ''' separators; a part that cannot be read adds nothing.
    ''' </summary>
    Public Function RilevaIdHd() As String
        Dim appo As String
        appo = GetInfo("Win32_BaseBoard", "Model")
        appo = appo + GetInfo("Win32_BaseBoard", "Manufacturer")
        appo = appo + GetInfo("Win32_BaseBoard", "Name")
        appo = appo + GetInfo("Win32_BaseBoard", "SerialNumber")
        Return appo
    End Function

    ''' <summary>
    ''' The licence field must equal the Pack checksum of the CPU text read now. Any WMI error is
    ''' swallowed and counts as a mismatch.
    ''' </summary>
    Public Function VerificaIdCpu(ByVal idcpu As String) As Boolean
        Dim Risultato As Boolean = False
        Try
            If idcpu = Pack(RilevaIdCPu()) Then
                Risultato = True
            End If
        Catch ex As Exception
        End Try
        Return Risultato
    End Function

    ''' <summary>
    ''' Same rule as VerificaIdCpu, applied to the board text from RilevaIdHd.
    ''' </summary>
    Public Function VerificaIdHd(ByVal idhd As String) As Boolean
        Dim Risultato As Boolean = False
        Try
            If idhd = Pack(RilevaIdHd()) Then
                Risultato = True
            End If
        Catch ex As Exception
        End Try
        Return Risultato
    End Function

    Public Function Pack(ByVal Text As String) As String
        ' The algorithm simply adds up the 
        ' numeric values of each character multiplied by its position
        ' in the string.
        ' Ciò differenzia anagrammi. Per esempio, le stringhe abc
        ' e bca hanno valore stesso, ma Pack differenzia questi casi
        ' perchè a ha un  Posizione pari a  1, mentre b ha posizione
        ' pari a 2, e così via.
        Dim letter As Char   ' holds current character
        Dim sum As Long   ' cumulates the character values
        Dim position As Long   ' letter's position in the string
        Dim index As Integer
        Dim Risultato As String

        ' "abc" gives 97*1 + 98*2 + 99*3 = 590 and "bca" gives 98*1 + 99*2 + 97*3 = 587. Empty
        ' text returns "0".
        For index = 0 To Text.Length - 1
            letter = Text(index)
            position = position + 1
            sum = sum + (Asc(letter) * position)
        Next
        Risultato = sum.ToString
        Return Risultato
    End Function

    Public Function HtmlEncode(ByVal Msg As String) As String
        Dim result As String = Msg
        ' Only the CR+LF pair becomes [br]; a lone CR or LF is left as it is.
        result = result.Replace(NL, "[br]")
        result = result.Replace(TAB, "[tab]")
        result = result.Replace(Chr(39), "[sq]")
        Return result
    End Function

    ''' <summary>
    ''' Writes one encrypted Base64 line per field, each plaintext starting with its position
    ''' number. The line order must match the positions LeggiLicenza counts.
    ''' </summary>
    Public Sub ScriviLicenza()
        Dim algorithm As Crypto.Algorithm = Crypto.Algorithm.Rijndael
        Dim stringa As String

        Dim linea As String = ""

        ' CriptaStringa reads these shared settings, so they must be set before its first call.
        Crypto.EncryptionAlgorithm = algorithm
        Crypto.Encoding = Crypto.EncodingType.BASE_64
        Crypto.Key = Dichiarazioni.APP_LICENSEKEY

        linea = CriptaStringa(0 & Dichiarazioni.APP_CONFIGURAZIONE.Company) & vbNewLine
        linea = linea & CriptaStringa(1 & Dichiarazioni.APP_CONFIGURAZIONE.Indirizzo) & vbNewLine
        linea = linea & CriptaStringa(2 & Dichiarazioni.APP_CONFIGURAZIONE.Citta) & vbNewLine
        linea = linea & CriptaStringa(3 & Dichiarazioni.APP_CONFIGURAZIONE.Country) & vbNewLine
        linea = linea & CriptaStringa(4 & Dichiarazioni.APP_CONFIGURAZIONE.Partitaiva) & vbNewLine
        linea = linea & CriptaStringa(5 & Dichiarazioni.APP_CONFIGURAZIONE.Email) & vbNewLine
        linea = linea & CriptaStringa(6 & Dichiarazioni.APP_CONFIGURAZIONE.Telefono) & vbNewLine
        linea = linea & CriptaStringa(7 & Dichiarazioni.APP_CONFIGURAZIONE.Fax) & vbNewLine
        linea = linea & CriptaStringa(8 & Dichiarazioni.APP_NAME) & vbNewLine
        linea = linea & CriptaStringa(9 & ReturnVersion(Dichiarazioni.EnumVersione.MajorMinor, Dichiarazioni.APP_VERSION)) & vbNewLine
        stringa = ReturnVersion(Dichiarazioni.EnumVersione.MajorMinor, Dichiarazioni.APP_VERSION) & Dichiarazioni.APP_CONFIGURAZIONE.Company & Dichiarazioni.APP_NAME
        linea = linea & CriptaStringa(POS_CRIPTEDCHECK & stringa) & vbNewLine
        linea = linea & CriptaStringa(POS_INIZIOVALIDITA & Dichiarazioni.APP_INIZIOVALIDITA) & vbNewLine
        linea = linea & CriptaStringa(POS_LICENZEUSER & Dichiarazioni.APP_TIMEBOMB) & vbNewLine
        linea = linea & CriptaStringa(POS_LICENZEUSER & Dichiarazioni.APP_NL) & vbNewLine
        linea = linea & CriptaStringa(POS_IDCPU & Dichiarazioni.APP_IDCPU) & vbNewLine
        linea = linea & CriptaStringa(POS_IDHD & Dichiarazioni.APP_IDHD) & vbNewLine
        linea = linea & CriptaStringa(POS_MODULISOFTWARE & Dichiarazioni.APP_MODULISOFTWARE)

        ' Replaces any existing file; the last line has no trailing newline.
        System.IO.File.WriteAllText(Dichiarazioni.APP_LICENSEFILE, linea)
    End Sub

    ''' <summary>
    ''' True unless LeggiLicenza accepts the licence file.
    ''' </summary>
    Public Function VersioneDimostrativa() As Boolean
        Return Not LeggiLicenza()
    End Function

    ''' <summary>
    ''' Uses whatever algorithm, encoding and key are currently set on Crypto, and reads the
    ''' ciphertext back from Crypto.Content after EncryptString.
    ''' </summary>
    Public Function CriptaStringa(ByVal stringa As String) As String
        Crypto.EncryptString(stringa)
        Return Crypto.Content
    End Function
    ''' <summary>
    ''' Returns True only if every checked line matches and the stored start date has not moved
    ''' backwards. As side effects it sets APP_INIZIOVALIDITA, APP_POSTAZIONI and
    ''' APP_MODULISOFTWARE. A missing file, or a start date or seat count that fails to parse,
    ''' returns False with the exception text appended to APP_MESSAGE.
    ''' </summary>
    Public Function LeggiLicenza() As Boolean
        Dim algorithm As Crypto.Algorithm = Crypto.Algorithm.Rijndael
        Dim timebombriletta As Date
        Dim razionalizzataino As String = ""

        Dim NOMECAMPOTEMP As String = ""
        Crypto.EncryptionAlgorithm = algorithm
        Crypto.Encoding = Crypto.EncodingType.BASE_64
        Crypto.Key = Dichiarazioni.APP_LICENSEKEY
        ' Starts True and is only ever lowered, so one failing check fails the whole licence while
        ' the remaining lines are still read.
        Dim Risultato As Boolean = True

        Try
            Dim linea As String = ""
            Dim pos As Integer = 0
            Dim stringa As String = ""

            Using sr As New System.IO.StreamReader(Dichiarazioni.APP_LICENSEFILE)
                Do
                    linea = sr.ReadLine
                    ' ReadLine returns Nothing at end of file, which VB compares equal to "", so
                    ' blank lines and the end are skipped without advancing pos.
                    If linea <> "" Then
                        Crypto.Content = linea
                        ' On a failed decryption razionalizzataino keeps the previous line's text,
                        ' but pos still advances so later lines keep their positions.
                        If Crypto.DecryptString() Then
                            razionalizzataino = Crypto.Content
                            ' Drops the first character of the decrypted text before any
                            ' comparison.
                            razionalizzataino = Mid(razionalizzataino, 2)
                        Else
                            Risultato = False
                        End If
                        pos = pos + 1
                        ' Continue Do only skips the Risultato = False line after a match. Cases
                        ' without it leave the Select, and the loop carries on in the same way.
                        Select Case pos
                            Case POS_COMPANY
                                If UCase(Dichiarazioni.APP_CONFIGURAZIONE.Company) = UCase(razionalizzataino) Then Continue Do
                                Risultato = False
                            Case POS_INDIRIZZO
                                If UCase(Dichiarazioni.APP_CONFIGURAZIONE.Indirizzo) = UCase(razionalizzataino) Then Continue Do
                                Risultato = False
                            Case POS_CITTA
                                If UCase(Dichiarazioni.APP_CONFIGURAZIONE.Citta) = UCase(razionalizzataino) Then Continue Do
                                Risultato = False
                            Case POS_COUNTRY
                                If UCase(Dichiarazioni.APP_CONFIGURAZIONE.Country) = UCase(razionalizzataino) Then Continue Do
                                Risultato = False
                            Case POS_PARTITAIVA
                                If UCase(Dichiarazioni.APP_CONFIGURAZIONE.Partitaiva) = UCase(razionalizzataino) Then Continue Do
                                Risultato = False
                            ' These three positions are read but not checked.
                            Case POS_EMAIL
                            Case POS_WEB
                            Case POS_TELEFONO
                            Case 10
                                If UCase(Left(Dichiarazioni.APP_VERSION, 3)) = UCase(Left(razionalizzataino, 3)) Then Continue Do
                                Risultato = False
                            Case 9
                                If UCase(Dichiarazioni.APP_NAME) = UCase(razionalizzataino) Then Continue Do
                                Risultato = False
                            Case 11
                                stringa = ReturnVersion(Dichiarazioni.EnumVersione.MajorMinor, Dichiarazioni.APP_VERSION) & Dichiarazioni.APP_CONFIGURAZIONE.Company & Dichiarazioni.APP_NAME
                                If UCase(stringa) = UCase(razionalizzataino) Then Continue Do
                                Risultato = False
                            Case 12
                                ' Overwrites the configured start date with the licence value
                                ' before the stored-date check below uses it. An unparsable date
                                ' throws to the outer Catch and fails the read.
                                Dichiarazioni.APP_INIZIOVALIDITA = Date.Parse(razionalizzataino)
                            Case 13
                                Try
                                    ' Fails when the expiry date is before today. An unparsable
                                    ' date is swallowed and leaves the result unchanged.
                                    If Date.Compare(Date.Parse(razionalizzataino), Date.Now.Date) < 0 Then
                                        Risultato = False
                                    End If
                                    Continue Do
                                Catch ex As Exception
                                End Try
                            Case POS_IDCPU
                                If VerificaIdCpu(razionalizzataino) Then Continue Do
                                Risultato = False
                            Case POS_IDHD
                                If VerificaIdHd(razionalizzataino) Then Continue Do
                                Risultato = False
                            Case POS_LICENZEUSER
                                ' Seat count from the licence; non-numeric text makes CInt throw
                                ' and the read fail.
                                Dichiarazioni.APP_POSTAZIONI = CInt(razionalizzataino)
                            Case POS_MODULISOFTWARE
                                Dichiarazioni.APP_MODULISOFTWARE = razionalizzataino
                        End Select
                    End If
                Loop While Not linea Is Nothing
            End Using
        Catch ex As Exception
            Dichiarazioni.APP_MESSAGE = Dichiarazioni.APP_MESSAGE & vbNewLine & ex.ToString
            Return False
        End Try
        Try
            'CONTROLLO SULLA TEMPORALE SE STA CRESCENDO
            Dim f As DevExpress.Data.Filtering.CriteriaOperator
            ' Looks up the Versione record with NUMERO = 1 in the default XPO session. If the
            ' lookup throws or finds nothing, an empty record is created and saved.
            f = New DevExpress.Data.Filtering.BinaryOperator("NUMERO", 1, DevExpress.Data.Filtering.BinaryOperatorType.Equal)
            Dim cr As Versione
            Try
                cr = DevExpress.Xpo.XpoDefault.Session.FindObject(GetType(Versione), f)
            Catch ex As Exception
                cr = New Versione
                cr.Temp = ""
                cr.Save()

            End Try
            If cr Is Nothing Then
                cr = New Versione
                cr.Temp = ""
                cr.Save()
            End If
            Dim stringa As String = cr.Temp
            Dim newrecord As Boolean = True
            If stringa <> "" Then
                Crypto.Content = stringa
                If Crypto.DecryptString Then
                    timebombriletta = CDate(Crypto.Content)
                Else
                    Risultato = False
                End If
                ' A stored date later than the start date fails the licence. An earlier one clears
                ' newrecord so the newer start date is saved, and an equal one leaves the record
                ' untouched.
                If Dichiarazioni.APP_INIZIOVALIDITA < timebombriletta Then
                    Risultato = False
                ElseIf Dichiarazioni.APP_INIZIOVALIDITA > timebombriletta Then
                    newrecord = False
                End If
            Else
                ' An empty record is filled with the current start date.
                newrecord = False
            End If
            If newrecord = False Then
                Dim appo As String
                ' Relies on Crypto still holding the settings made at the top of this function.
                appo = CriptaStringa(Dichiarazioni.APP_INIZIOVALIDITA.ToString)
                cr.Temp = appo
                cr.Save()
            End If
        Catch ex As Exception
            ' Database errors are added to APP_MESSAGE and fail the licence, but unlike file
            ' errors the function still reaches the final Return.
            Dichiarazioni.APP_MESSAGE = Dichiarazioni.APP_MESSAGE & vbNewLine & ex.ToString
            Risultato = False
        End Try
        Return Risultato

    End Function

End Module
