Imports System
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Windows.Forms

' Classe:Validazione
' Data Creazione:14/04/2006
' Descrizione:funzioni per la validazione dei campi
Public Module Validazione


    ' Funzione:IsEmaile
    ' Descrizione:Controllo la correttezza formale della email
    ' Parametri in Input:byval stringa:è la stringa da controllare
    ' Parametri in Output:boolean se la stringa corrisponde alle regole di validità es. parola@parola.domain
    Public Function IsEmail(ByVal stringa As String) As Boolean

        ' Nothing compares equal to "" in Visual Basic, so an empty or Nothing address passes.
        ' Presence is checked separately by ValidaIsPresent.
        If stringa = "" Then Return True
        ' Only the presence of "@" and "." anywhere in the text is tested, in any order: "a.b@c"
        ' passes, "x@y" fails.
        If InStr(stringa, "@") = 0 Or InStr(stringa, ".") = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ' Funzione:IspartitaIva
    ' Descrizione:Controllo la correttezza formale della partita iva
    ' Parametri in Input:byval stringa:è la stringa da controllare
    ' Parametri in Output:boolean se la stringa corrisponde alle regole di validità 11 cifre
    Public Function IsPartitaiva(ByVal stringa As String) As Boolean

        ' Empty or Nothing passes. Only the length is tested, not the characters, so any
        ' 11-character text passes.
        If stringa = "" Then Return True
        If Len(stringa) <> 11 Then Return False
        Return True

    End Function

    ' Funzione:IsCodicefiscale
    ' Descrizione:Controllo la correttezza formale del codice fiscale
    ' Parametri in Input:byval stringa:è la stringa da controllare
    ' Parametri in Output:boolean se la stringa corrisponde alle regole di validità 16 cifre
    Public Function IsCodicefiscale(ByVal stringa As String) As Boolean

        ' Empty or Nothing passes. Otherwise exactly 16 characters of any kind are required.
        If stringa = "" Then Return True
        If Len(stringa) <> 16 Then Return False

        Return True

    End Function

    'Validazione Isempty.
    ' Funzione:ValidaIspresent
    ' Descrizione:Controllo Presenza del dato 
    ' Parametri in Input:byval stringa:è la stringa da controllare
    ' Parametri in Output:boolean,true se il campo è presente altrimenti false.
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function ValidaIsPresent(ByVal textBox As String, ByVal labelcampo As String) As Boolean
        ' presenza
        If textBox = "" Then Return False


        Return True
    End Function


    ' Funzione:ValidaIsPiva
    ' Descrizione:Controllo Formale della partita Iva
    ' Parametri in Input:byval stringa:è la stringa da controllare
    ' Parametri in Output:boolean,true se il campo è presente e correttamente valorizzato altrimenti false.
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function ValidaIsPiva(ByVal textBox As String, ByVal labelcampo As String) As Boolean
        'presenza Partita iva 11 cifre.
        If textBox <> "" And Len(textBox) <> 11 Then
            ' Fails only when a value is present with a length other than 11. Empty or Nothing
            ' passes.
            Return False
        End If
        Return True
    End Function

    ' Funzione:ValidaIsCf
    ' Descrizione:Controllo Formale del codice fiscale personale 16 cifre compresa la partita iva 11 cifre.
    ' Parametri in Input:byval stringa:è la stringa da controllare
    ' Parametri in Output:boolean,true se il campo è presente e correttamente valorizzato altrimenti false.
    Public Function ValidaIsCf(ByVal textBox As String, ByVal labelcampo As String) As Boolean
        'presenza codice fiscale 16 compresa la partita iva 11 cifre.
        If textBox <> "" Then

            ' Accepts either length: 16 for a personal code or 11 for a code given as a VAT
            ' number. A length of 12, for example, fails.
            If Not (Len(textBox) = 16) And Not (Len(textBox) = 11) Then
                Return False
            End If

            Return True

        End If
        Return True
    End Function

    ' Funzione:ValidaIsDate
    ' Descrizione:Controllo Formale della data
    ' Parametri in Input:byval stringa:è la stringa da controllare
    ' Parametri in Output:boolean,true se il campo è presente e correttamente valorizzato altrimenti false.
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function ValidaIsdatePresent(ByVal textBox As Date, ByVal labelcampo As String) As Boolean

        If textBox <= #12/31/2500# And textBox > #1/1/1000# Then
            Return True
        End If

        Return False
    End Function

    ' Funzione:ValidaIsDate
    ' Descrizione:Controllo Formale della data
    ' Parametri in Input:byval stringa:è la stringa da controllare
    ' Parametri in Output:boolean,true se il campo è presente e correttamente valorizzato altrimenti false.
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function ValidaIsdatePresent(ByVal textBox As Date) As Boolean

        If textBox > #1/1/1753# And textBox < #12/31/9000# Then
            Return True
        End If

        Return False

    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function ValidaDataMinMinoreDatafin(ByVal datainizio As Date, ByVal datafine As Date) As Boolean

        Try

            ' A start date on 01/01/0001, the default Date value, counts as missing and fails.
            If datainizio.Date = Date.MinValue Then Return False

            ' Equal start and end dates pass.
            If datainizio <= datafine Then
                Return True
            Else
                Return False
            End If

        Catch ex As System.FormatException
            Return False
        End Try

    End Function

    Public Function ValidaDataMinMinoreDatafinSepresente(ByVal datainizio As Date, ByVal datafine As Date) As Boolean

        Try

            ' A default end date counts as not entered and passes whatever the start date.
            If datafine.Date = Date.MinValue Then Return True

            ' The comparison is strict here: equal start and end dates fail, unlike in
            ' ValidaDataMinMinoreDatafin.
            If datainizio < datafine Then
                Return True
            Else
                Return False
            End If

        Catch ex As System.FormatException
            Return False
        End Try

    End Function

    ' Funzione:ValidaisEmail
    ' Descrizione:Controllo Formale della email
    ' Parametri in Input:byval Email:è la stringa da controllare
    ' Parametri in Output:boolean,true se il campo è vuoto o correttamente valorizzato altrimenti false.
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function ValidaisEmail(ByVal Email As String, ByVal labelcampo As String) As Boolean

        If Email = "" Then Return True
        If InStr(Email, "@") = 0 Or InStr(Email, ".") = 0 Then
            Return False
        End If

        Return True
    End Function

    ' Funzione:ValidaIsMaggioreDi
    ' Descrizione:Controllo che il numero sia maggiore del minimo
    ' Parametri in Input:byval numero:è il numero da controllare, byval minimo:è il valore minimo
    ' Parametri in Output:boolean,true se il numero è maggiore del minimo altrimenti false.
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function ValidaIsMaggioreDi(ByVal numero As Decimal, ByVal minimo As Decimal) As Boolean
        ' The comparison is strict: a value equal to the minimum fails. For example, numero 10
        ' with minimo 10 returns False.
        If numero <= minimo Then Return False
        Return True
    End Function
End Module
