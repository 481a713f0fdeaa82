Namespace Traduzioni

    ''' <summary>
    ''' Traduzione.Rl under another name: a string hidden by number comes back as its key text.
    ''' </summary>
    Public Module Stringhe

        Public Function Leggi(ByVal numero As Integer) As String
            Return Traduzione.Rl(numero)
        End Function

    End Module

End Namespace
