Imports System.Text

Namespace WinCAAT.Encryption
''' <summary>
''' A byte buffer for the encryption classes: built from text (UTF-8) or set from hex, read back
''' as text, hex or bytes.
''' </summary>
Public Class Data
    Private _bytes As Byte() = New Byte() {}

    Public Sub New()
    End Sub

    Public Sub New(ByVal text As String)
        Me.Text = text
    End Sub

    Public Sub New(ByVal bytes As Byte())
        Me.Bytes = bytes
    End Sub

    Public Property Bytes() As Byte()
        Get
            Return _bytes
        End Get
        Set(ByVal value As Byte())
            _bytes = If(value, New Byte() {})
        End Set
    End Property

    ''' <summary>The bytes as UTF-8 text.</summary>
    Public Property Text() As String
        Get
            Return Encoding.UTF8.GetString(_bytes)
        End Get
        Set(ByVal value As String)
            _bytes = Encoding.UTF8.GetBytes(If(value, ""))
        End Set
    End Property

    ''' <summary>The bytes as uppercase hex; setting parses hex (FormatException if it is not hex).</summary>
    Public Property Hex() As String
        Get
            Return Utils.ToHex(_bytes)
        End Get
        Set(ByVal value As String)
            Bytes = Utils.FromHex(value)
        End Set
    End Property

    Public Function ToHex() As String
        Return Hex
    End Function

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
End Namespace
