Imports SelriTro.Util

Public Class FullTextTests

    ''' <summary>
    ''' Builds the criteria from search type, fields and text, and returns its text form for
    ''' comparison.
    ''' </summary>
    Private Shared Function Criterio(ByVal tipo As FullTextSearchType, ByVal campi As String, ByVal testo As String) As String
        Dim builder As New FullTextSearchCriteriaBuilder With {.SearchType = tipo, .SearchFields = campi, .SearchString = testo}
        Return builder.GetCriteria().ToString
    End Function

    <Fact>
    Public Sub ParoleSempliciESuPiuCampi()
        ' Words are split on spaces. AllWords joins the words with And, AnyWord with Or, and
        ' several fields separated by ";" are tried with Or for each word.
        Assert.Equal("((([Nome] Like '%mario%')) And (([Nome] Like '%rossi%')))", Criterio(FullTextSearchType.AllWords, "Nome", "mario rossi"))
        Assert.Equal("((([Nome] Like '%roma%') Or ([Citta] Like '%roma%')))", Criterio(FullTextSearchType.AnyWord, "Nome;Citta", "roma"))
    End Sub

    <Fact>
    Public Sub FraseTraVirgoletteEPercorsoConPunti()
        ' A quoted phrase stays one group whose words are joined with And; it is then combined
        ' with the other words by the search type.
        Assert.Equal("((([Nome] Like '%mario%' And [Nome] Like '%rossi%')) And (([Nome] Like '%roma%')))", Criterio(FullTextSearchType.AllWords, "Nome", """mario rossi"" roma"))
        ' A dotted field becomes nested collection criteria, one level per part. Inside a phrase,
        ' AnyWord joins the words with Or.
        Assert.Equal("(([Ordini][[Cliente][([Nome] Like '%mario%' Or [Nome] Like '%rossi%')]]))", Criterio(FullTextSearchType.AnyWord, "Ordini.Cliente.Nome", """mario rossi"""))
    End Sub

End Class
