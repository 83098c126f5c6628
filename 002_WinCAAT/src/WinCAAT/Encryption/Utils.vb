' Converts byte arrays to and from uppercase hexadecimal text, using two characters per byte.
Imports System.Text

Namespace WinCAAT.Encryption
Class Utils

    Friend Shared Function ToHex(ByVal ba() As Byte) As String
        ' Null or empty input gives an empty string, but FromHex turns empty text into Nothing.
        If ba Is Nothing OrElse ba.Length = 0 Then
            Return ""
        End If
        Dim hex As New StringBuilder()
        For Each element As Byte In ba
            ' X2 pads each byte to two digits, so 10 becomes "0A".
            hex.Append(String.Format("{0:X2}", element))
        Next
        Return hex.ToString()
    End Function

    Friend Shared Function FromHex(ByVal hexEncoded As String) As Byte()
        If hexEncoded Is Nothing OrElse hexEncoded.Length = 0 Then
            Return Nothing
        End If
        Try
            ' For 8 characters l is 4, and b holds indices 0 to 3.
            Dim l As Integer = Convert.ToInt32(hexEncoded.Length / 2)
            Dim b(l - 1) As Byte
            For i As Integer = 0 To l - 1
                ' Each character pair is parsed in base 16. A non-hex pair throws here.
                b(i) = Convert.ToByte(hexEncoded.Substring(i * 2, 2), 16)
            Next
            Return b
        Catch ex As Exception
            ' Any failure is rethrown as FormatException, carrying the input text and the original
            ' exception as its inner exception.
            Throw New FormatException("The provided string does not appear to be Hex encoded:" & _
                                      Environment.NewLine & hexEncoded & Environment.NewLine, ex)
        End Try
    End Function

End Class

End Namespace
