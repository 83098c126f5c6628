' Stand-in for the maker's HTML text editor control (Wincer_HtmlTextEditor.TextControl.Editor) used by
' Frm_PasteCopiedContent for a mail body. It edits plain text in a RichTextBox and gives/takes it as HTML.
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Wincer_HtmlTextEditor.TextControl

    Public Enum FontSize
        XXSmall
        XSmall
        Small
        Medium
        Large
        XLarge
        XXLarge
    End Enum

    Public Class Editor
        Inherits UserControl

        Private ReadOnly _box As New RichTextBox With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None}
        Private _fontSize As FontSize = FontSize.Medium
        Private Shared ReadOnly Points As Single() = {7.0F, 7.5F, 10.0F, 12.0F, 13.5F, 18.0F, 24.0F}
        Private Shared ReadOnly CssSizes As String() = {"xx-small", "x-small", "small", "medium", "large", "x-large", "xx-large"}

        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
            Controls.Add(_box)
        End Sub

        Public Property BodyBackgroundColor As Color = Color.White

        Public Property EditorBackColor As Color
            Get
                Return _box.BackColor
            End Get
            Set(value As Color)
                _box.BackColor = value
            End Set
        End Property

        Public Property EditorForeColor As Color
            Get
                Return _box.ForeColor
            End Get
            Set(value As Color)
                _box.ForeColor = value
            End Set
        End Property

        Public Property FontSize As FontSize
            Get
                Return _fontSize
            End Get
            Set(value As FontSize)
                _fontSize = value
                _box.Font = New Font(_box.Font.FontFamily, Points(CInt(value)))
            End Set
        End Property

        ' The text of the body.
        Public Property BodyText As String
            Get
                Return _box.Text
            End Get
            Set(value As String)
                If value IsNot Nothing Then _box.Text = value
            End Set
        End Property

        ' The inner HTML of the body.
        Public Property BodyHtml As String
            Get
                Return WebUtility.HtmlEncode(_box.Text).Replace(vbCrLf, vbLf).Replace(vbLf, "<br>" & vbCrLf)
            End Get
            Set(value As String)
                If value IsNot Nothing Then _box.Text = HtmlToText(value)
            End Set
        End Property

        ' The whole HTML document.
        Public Property DocumentText As String
            Get
                Return "<html><head><meta charset=""utf-8""></head><body style=""background-color:" & ColorTranslator.ToHtml(BodyBackgroundColor) &
                    ";font-size:" & CssSizes(CInt(_fontSize)) & """>" & BodyHtml & "</body></html>"
            End Get
            Set(value As String)
                If value Is Nothing Then Return
                Dim m = Regex.Match(value, "<body[^>]*>(.*?)(</body>|$)", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
                BodyHtml = If(m.Success, m.Groups(1).Value, value)
            End Set
        End Property

        Public Property Html As String
            Get
                Return DocumentText
            End Get
            Set(value As String)
                DocumentText = value
            End Set
        End Property

        Public Sub Clear()
            _box.Clear()
        End Sub

        Private Shared Function HtmlToText(html As String) As String
            Dim s = Regex.Replace(html, "<(script|style|head)[^>]*>.*?</\1\s*>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "\s+", " ")
            s = Regex.Replace(s, "<br\s*/?>|</p\s*>|</div\s*>|</tr\s*>|</li\s*>|</h[1-6]\s*>", vbCrLf, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "</t[dh]\s*>", vbTab, RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "<[^>]*>", "")
            s = Regex.Replace(s, " *(\r\n|\t) *", "$1")
            Return WebUtility.HtmlDecode(s).Trim()
        End Function
    End Class

End Namespace
