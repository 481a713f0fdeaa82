' Translates fixed Italian interface labels into English through one exact-match Select Case
' inside a module function, so callers use Traduci without creating an instance. The function
' keeps no state. A label either hits a listed case and gets its English text, or falls through
' and comes back unchanged.
Imports System.Globalization
Imports System.Resources

Public Module Localizzazione

    ''' <summary>
    ''' Maps a known Italian interface label to its English text. Any label not listed here
    ''' comes back as it is.
    ''' </summary>
    Public Function Traduci(ByVal stringa As String) As String


        ' Under the default Option Compare Binary the match is case-sensitive and exact. So
        ' "Ordine" gives "Order", "ORDINE" gives "ORDER", and "ordine" comes back as "ordine".
        Select Case stringa
            ' This case returns Italian text: it only rewrites the mixed capitals into "Conferma".
            Case "COnferma"
                Return "Conferma"


            Case "Nessun documento"
                Return "No Documents"


            Case "Compilati Obbligatori"
                Return "Required Fields"

            Case "Documento"
                Return "Document"

            Case "Doc"
                Return "Doc"

            Case "Valore"
                Return "Value"

            Case "Tipo"
                Return "Type"

            Case "Campi"
                Return "Fields"


            ' The whole sentence must match character for character, including spaces, to get the
            ' short English message shown.
            Case "Questo documento deve essere rinominato prima della pubblicazione"
                Return "Required field not populated"


            Case "Nome"
                Return "Name"

            Case "Cognome"
                Return "Surname"


            ' English labels map to themselves, as any unknown label does.
            Case "Lot Number"
                Return "Lot Number"

            Case "Vessel"
                Return "Vessel"
            Case "Invoice Number"
                Return "Invoice Number"

            Case "Articolo"
                Return "Item"
            Case "Ordine"
                Return "Order"

            ' The uppercase labels get uppercase English, kept apart from their mixed-case forms.
            Case "STUCCIO"
                Return "SHELL"

            Case "IMBALLO"
                Return "PACKING"
            Case "ORDINE"
                Return "ORDER"

            Case "FATTURAZIONE"
                Return "BILLING"
            Case "COMPILA"
                Return "ENTER"

            Case "MODELLO"
                Return "MODEL"

            ' A multi-word label is matched as a whole, never by prefix. "MODELLO FILE" gives
            ' "FILE MODEL" with the word order swapped, not "MODEL" from the case above.
            Case "MODELLO FILE"
                Return "FILE MODEL"

            Case "NOME FILE"
                Return "FILE NAME"

            Case Else
                ' The culture name is compared exactly, so "en-GB" or "it-IT" takes the Else
                ' branch.
                If System.Globalization.CultureInfo.CurrentCulture.Name() = "en-US" Then
                    Select Case stringa
                        Case "Documento"
                            Return "Document"

                        Case "Doc"
                            Return "Doc"

                        Case "Valore"
                            Return "Value"

                        Case "Tipo"
                            Return "Type"

                        Case "Campi"
                            Return "Fields"

                    End Select
                Else
                    Select Case stringa
                        Case "Documento"
                            Return "Document"

                        Case "Doc"
                            Return "Doc"

                        Case "Valore"
                            Return "Value"

                        Case "Tipo"
                            Return "Type"

                        Case "Campi"
                            Return "Fields"

                    End Select

                End If


        End Select

        ' Reached for unknown labels and for Nothing, since Visual Basic compares Nothing as
        ' an empty string and no case is empty: the label comes back unchanged.
        Return stringa
    End Function

End Module
