#Region " Import "

Imports DevExpress.Data.Filtering

#End Region


''' <summary>
''' AllWords joins the words of a field with And, AnyWord with Or.
''' </summary>
Public Enum FullTextSearchType
    AllWords
    AnyWord
End Enum

''' <summary>
''' Builds a filter in which each search token is ANDed with the others. Within a token the fields
''' are ORed, and within a field the words are combined according to SearchType.
''' </summary>
Public Class FullTextSearchCriteriaBuilder

    Public Property SearchType() As FullTextSearchType
    Public Property SearchString() As String = ""
    Public Property SearchFields() As String = ""

    ''' <summary>
    ''' Every SearchType other than AllWords gives Or.
    ''' </summary>
    Private Function GetFilterOperator() As GroupOperatorType
        If SearchType = FullTextSearchType.AllWords Then
            Return GroupOperatorType.And
        Else
            Return GroupOperatorType.Or
        End If
    End Function

    ''' <summary>
    ''' SearchString is overwritten with each token because SubGetCriteria reads the property.
    ''' Afterwards it holds only the last token.
    ''' </summary>
    Public Function GetCriteria() As GroupOperator
        Dim op As New GroupOperator
        op.OperatorType = GroupOperatorType.And
        Dim parole() As String = AnalizzaSearchString(SearchString)
        Dim i As Integer
        For i = 0 To parole.Length - 1
            SearchString = parole(i)
            op.Operands.Add(SubGetCriteria)
        Next
        Return op
    End Function


    ''' <summary>
    ''' Without quote characters the string is split on spaces. Inside a quoted run spaces do not
    ''' split, and ";" is used as the internal token separator.
    ''' </summary>
    Public Function AnalizzaSearchString(ByVal textlist As String) As String()

        Dim ste As String
        Dim bNeedConv As Boolean
        Dim stl_array() As String

        If InStr(SearchString, "'") = 0 And InStr(SearchString, """") = 0 Then
            Return Split(SearchString)
        End If


        ste = ""

        bNeedConv = False

        For i = 1 To Len(SearchString)

            If Mid(SearchString, i, 1) = Chr(34) Or Mid(SearchString, i, 1) = Chr(39) Then
                If bNeedConv = True Then
                    ste += "¬"
                    bNeedConv = False
                Else
                    bNeedConv = True
                    If Right(ste, 1) = "¬" Then
                    ElseIf Len(ste) > 0 And Right(ste, 1) <> ";" Then
                        ste += ";"
                    End If
                End If
            ElseIf Mid(SearchString, i, 1) = " " And bNeedConv = False Then

                If bNeedConv = False Then
                    If Right(ste, 1) = ";" Then
                    Else
                        ste += ";"
                    End If
                End If
            Else

                ste += Mid(SearchString, i, 1)

            End If
        Next i


        ' A trailing separator, for example from a trailing space, would otherwise give an empty
        ' last token.
        If Right(ste, 1) = ";" Then

            ste = Left(ste, Len(ste) - 1)

        End If

        ' The end-of-quote mark is only for the loop above: it is not part of a word.
        stl_array = Split(Replace(ste, "¬", ""), ";")

        Return stl_array
    End Function


    ''' <summary>
    ''' Returns Nothing when SearchString or SearchFields is empty. Fields are separated by ";".
    ''' </summary>
    Public Function SubGetCriteria() As CriteriaOperator

        Dim cg As GroupOperator = Nothing
        ' A quoted token is split into words again here, so its words are combined by SearchType
        ' rather than matched as one phrase.
        Dim parole() As String = SearchString.Split(" ")

        'Mette tutte le singole SearchFields in un array
        Dim campi() As String = SearchFields.Split(";")

        Dim o As CriteriaOperator = Nothing

        'e per ogni singola searchfield
        Dim sCampo As String
        Dim pr() As String
        Dim s As String

        If SearchString <> "" Then

            If parole.Length > 0 Then

                If SearchFields <> "" Then

                    If campi.Length > 0 Then

                        cg = New GroupOperator
                        cg.OperatorType = GroupOperatorType.Or

                        For Each sCampo In campi

                            o = Nothing

                            'Scompone ogni singola searchfield nelle sue parti separate dal punto
                            pr = sCampo.Split(".")
                            Dim i As Integer = 0

                            'Opera sul contenuto per compattare anche i casi del tipo Employee.FullName per cui tira fuori due operatori
                            While (i < pr.Length)

                                ' The path is walked from the last part. "Orders.Customer.Name"
                                ' gives Contains("Orders", Contains("Customer", words on Name)).
                                s = pr(pr.Length - i - 1)

                                If i = 0 Then

                                    o = AnalizzaString(s, parole)
                                Else

                                    o = New ContainsOperator(s, o)
                                End If

                                i += 1

                            End While

                            cg.Operands.Add(o)

                        Next sCampo

                    End If

                End If

            End If

        End If

        Return cg

    End Function

    ''' <summary>
    ''' Each word matches anywhere in the field. A blank field name or blank word adds no operand.
    ''' If all are blank, the returned group is empty.
    ''' </summary>
    Private Function AnalizzaString(ByVal campo As String, ByVal parole() As String) As CriteriaOperator

        Dim p As String
        Dim gruppo As New GroupOperator

        gruppo.OperatorType = GetFilterOperator()

        For Each p In parole

            If campo.Trim <> "" Then
                If p.Trim <> "" Then
                    gruppo.Operands.Add(New BinaryOperator(campo, "%" & p & "%", BinaryOperatorType.Like))
                End If
            End If

        Next

        Return gruppo

    End Function

End Class
