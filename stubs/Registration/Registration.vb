' Stand-in for the licence library that the main form checks: the vendor's registration component
' cannot be had. This stand-in always refuses: BTaddress lists no registered radio, so every copy
' runs unregistered, with its 500 KB transfer limit.
Imports System.Collections.Generic
Imports System.Security.Cryptography
Imports System.Text

Namespace Registration

    Public Class Registration

        Private ReadOnly m_BTaddress As New List(Of String)

        Public Sub New(ByVal productId As String)
        End Sub

        ''' <summary>The encrypted addresses of the registered radios: none.</summary>
        Public ReadOnly Property BTaddress() As List(Of String)
            Get
                Return m_BTaddress
            End Get
        End Property

    End Class

    Public Class PrivateKey

        ''' <summary>One-way form of a radio address, the form BTaddress would hold it in.</summary>
        Public Shared Function Encrypt(ByVal text As String) As String
            Using sha As SHA256 = SHA256.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(text)))
            End Using
        End Function

    End Class

End Namespace
