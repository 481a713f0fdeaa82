Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Encryption of the licence file's lines: Rijndael over the key text, the result written as
''' Base64 text. EncryptString and DecryptString read and write Content.
''' </summary>
Public NotInheritable Class Crypto

    Public Enum Algorithm
        Rijndael
    End Enum

    Public Enum EncodingType
        BASE_64
    End Enum

    Public Shared Property EncryptionAlgorithm As Algorithm
    Public Shared Property Encoding As EncodingType
    Public Shared Property Key As String = ""
    Public Shared Property Content As String = ""

    Private Sub New()
    End Sub

    Private Shared Function CreaAlgoritmo() As SymmetricAlgorithm
        Dim algoritmo As SymmetricAlgorithm = Rijndael.Create()
        ' Key and vector both come from the key text, so the same key reads back what it wrote.
        Using derivazione As New Rfc2898DeriveBytes(If(Key, ""), System.Text.Encoding.UTF8.GetBytes("SelriTro.Licenza"), 1000)
            algoritmo.Key = derivazione.GetBytes(32)
            algoritmo.IV = derivazione.GetBytes(16)
        End Using
        Return algoritmo
    End Function

    Public Shared Function EncryptString(ByVal testo As String) As Boolean
        Using algoritmo As SymmetricAlgorithm = CreaAlgoritmo(), flusso As New MemoryStream()
            Using cifratore As New CryptoStream(flusso, algoritmo.CreateEncryptor(), CryptoStreamMode.Write)
                Dim dati As Byte() = System.Text.Encoding.UTF8.GetBytes(If(testo, ""))
                cifratore.Write(dati, 0, dati.Length)
            End Using
            Content = Convert.ToBase64String(flusso.ToArray())
        End Using
        Return True
    End Function

    ''' <summary>False, and Content unchanged, when Content is not a text this key wrote.</summary>
    Public Shared Function DecryptString() As Boolean
        Try
            Dim dati As Byte() = Convert.FromBase64String(Content)
            Using algoritmo As SymmetricAlgorithm = CreaAlgoritmo(), flusso As New MemoryStream()
                Using decifratore As New CryptoStream(flusso, algoritmo.CreateDecryptor(), CryptoStreamMode.Write)
                    decifratore.Write(dati, 0, dati.Length)
                End Using
                Content = System.Text.Encoding.UTF8.GetString(flusso.ToArray())
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
