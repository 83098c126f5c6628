Imports System.IO
Imports System.Security.Cryptography

Namespace WinCAAT.Encryption
''' <summary>
''' Symmetric encryption of the values the program stores and reads back itself (registry values,
''' licence files). CBC with PKCS7 padding; the key Data is zero-padded to the next Rijndael key
''' size (16, 24 or 32 bytes) or cut to 32. With the default initialization vector the same
''' text and key always give the same result; otherwise a random vector leads the output.
''' </summary>
Public Class Symmetric

    Public Enum Provider
        Rijndael
    End Enum

    ' Fixed vector used when the caller asks for the default one.
    Private Shared ReadOnly DefaultIV As Byte() = System.Text.Encoding.ASCII.GetBytes("WinCAAT-Symmetric-Default-IV-32b")

    Private ReadOnly _algorithm As SymmetricAlgorithm
    Private ReadOnly _useDefaultIV As Boolean

    Public Sub New(ByVal p As Provider, Optional ByVal useDefaultInitializationVector As Boolean = True)
        _algorithm = New RijndaelManaged()
        _algorithm.Mode = CipherMode.CBC
        _algorithm.Padding = PaddingMode.PKCS7
        _useDefaultIV = useDefaultInitializationVector
    End Sub

    Public Function Encrypt(ByVal d As Data, ByVal key As Data) As Data
        _algorithm.Key = SizedKey(key)
        Dim iv As Byte() = If(_useDefaultIV, DefaultVector(), RandomVector())
        Using ms As New MemoryStream()
            If Not _useDefaultIV Then ms.Write(iv, 0, iv.Length)
            Using cs As New CryptoStream(ms, _algorithm.CreateEncryptor(_algorithm.Key, iv), CryptoStreamMode.Write)
                cs.Write(d.Bytes, 0, d.Bytes.Length)
            End Using
            Return New Data(ms.ToArray())
        End Using
    End Function

    Public Function Decrypt(ByVal encryptedData As Data, ByVal key As Data) As Data
        _algorithm.Key = SizedKey(key)
        Dim input As Byte() = encryptedData.Bytes
        Dim ivLen As Integer = _algorithm.BlockSize \ 8
        Dim iv As Byte() = DefaultVector()
        Dim start As Integer = 0
        If Not _useDefaultIV Then
            iv = New Byte(ivLen - 1) {}
            Array.Copy(input, iv, ivLen)
            start = ivLen
        End If
        Using ms As New MemoryStream()
            Using cs As New CryptoStream(ms, _algorithm.CreateDecryptor(_algorithm.Key, iv), CryptoStreamMode.Write)
                cs.Write(input, start, input.Length - start)
            End Using
            Return New Data(ms.ToArray())
        End Using
    End Function

    Private Function SizedKey(ByVal key As Data) As Byte()
        Dim raw As Byte() = key.Bytes
        Dim size As Integer = 0
        For Each bytes As Integer In {16, 24, 32}
            If size = 0 AndAlso bytes >= raw.Length Then size = bytes
        Next
        If size = 0 Then size = 32
        Dim sized(size - 1) As Byte
        Array.Copy(raw, sized, Math.Min(raw.Length, size))
        Return sized
    End Function

    Private Function DefaultVector() As Byte()
        Dim iv(_algorithm.BlockSize \ 8 - 1) As Byte
        Array.Copy(DefaultIV, iv, iv.Length)
        Return iv
    End Function

    Private Function RandomVector() As Byte()
        Dim iv(_algorithm.BlockSize \ 8 - 1) As Byte
        Using rng As New RNGCryptoServiceProvider()
            rng.GetBytes(iv)
        End Using
        Return iv
    End Function
End Class
End Namespace
