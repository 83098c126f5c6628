' Stand-in for the Internet Explorer COM object (ProgId "InternetExplorer.Application") as Frm_HtmlScraper uses it,
' late bound: Visible, navigate(url), Busy, readyState, document, quit, and on the document
' getElementsByTagName("table")(i), table.Rows, row.Cells, cell.innerText. No browser is run: navigate fetches the
' page (http/https through WebClient, or a local file) and parses its HTML into a small element tree.
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace SHDocVw

    <ComVisible(True), ProgId("InternetExplorer.Application")>
    Public Class InternetExplorer
        Public Property Visible As Boolean
        Public ReadOnly Property Busy As Boolean
        Public ReadOnly Property readyState As Integer = 4
        Public ReadOnly Property document As HTMLDocument = HTMLDocument.Parse("")
        Public ReadOnly Property LocationURL As String = "about:blank"

        Public Sub navigate(url As Object, Optional flags As Object = Nothing, Optional targetFrameName As Object = Nothing,
                            Optional postData As Object = Nothing, Optional headers As Object = Nothing)
            Dim address = Convert.ToString(url).Trim()
            _readyState = 1
            Dim html = ""
            Try
                If address.Equals("about:blank", StringComparison.OrdinalIgnoreCase) Then
                    html = ""
                ElseIf IO.File.Exists(address) Then
                    html = IO.File.ReadAllText(address)
                Else
                    If Not Regex.IsMatch(address, "^[a-z]+://", RegexOptions.IgnoreCase) Then address = "http://" & address
                    Using client As New WebClient()
                        client.Encoding = Text.Encoding.UTF8
                        html = client.DownloadString(address)
                    End Using
                End If
            Catch ex As Exception
                html = "<html><body>" & WebUtility.HtmlEncode(ex.Message) & "</body></html>"
            End Try
            _LocationURL = address
            _document = HTMLDocument.Parse(html)
            _readyState = 4
        End Sub

        Public Sub quit()
            _document = HTMLDocument.Parse("")
        End Sub
    End Class

    ' An element of the parsed page.
    <ComVisible(True)>
    Public Class HTMLElement
        Friend ReadOnly Children As New List(Of Object)   ' HTMLElement or String (text)
        Friend ParentElement As HTMLElement

        Friend Sub New(tag As String)
            tagName = tag.ToUpperInvariant()
        End Sub

        Public ReadOnly Property tagName As String

        Public ReadOnly Property innerText As String
            Get
                Dim sb As New Text.StringBuilder()
                AppendText(sb)
                Return Regex.Replace(Regex.Replace(sb.ToString(), "[ \t\r\f]+", " "), " *\n *", vbLf).Trim()
            End Get
        End Property

        Private Sub AppendText(sb As Text.StringBuilder)
            For Each c In Children
                If TypeOf c Is String Then
                    sb.Append(WebUtility.HtmlDecode(Regex.Replace(DirectCast(c, String), "\s+", " ")))
                Else
                    Dim el = DirectCast(c, HTMLElement)
                    If el.tagName = "BR" Then sb.Append(vbLf)
                    el.AppendText(sb)
                    If el.tagName = "P" OrElse el.tagName = "DIV" OrElse el.tagName = "TR" Then sb.Append(vbLf)
                    If el.tagName = "TD" OrElse el.tagName = "TH" Then sb.Append(" ")
                End If
            Next
        End Sub

        Public Function getElementsByTagName(name As String) As HTMLElementCollection
            Dim list As New List(Of HTMLElement)
            Collect(list, Function(e) name = "*" OrElse e.tagName.Equals(name, StringComparison.OrdinalIgnoreCase), False)
            Return New HTMLElementCollection(list)
        End Function

        ' The rows of a table (not those of tables inside it).
        Public ReadOnly Property Rows As HTMLElementCollection
            Get
                Dim list As New List(Of HTMLElement)
                Collect(list, Function(e) e.tagName = "TR", True)
                Return New HTMLElementCollection(list)
            End Get
        End Property

        ' The cells of a row.
        Public ReadOnly Property Cells As HTMLElementCollection
            Get
                Return New HTMLElementCollection(Children.OfType(Of HTMLElement)().Where(Function(e) e.tagName = "TD" OrElse e.tagName = "TH").ToList())
            End Get
        End Property

        Private Sub Collect(list As List(Of HTMLElement), match As Func(Of HTMLElement, Boolean), stopAtTables As Boolean)
            For Each el In Children.OfType(Of HTMLElement)()
                If match(el) Then list.Add(el)
                If Not (stopAtTables AndAlso el.tagName = "TABLE") Then el.Collect(list, match, stopAtTables)
            Next
        End Sub
    End Class

    <ComVisible(True)>
    Public Class HTMLElementCollection
        Implements IEnumerable

        Private ReadOnly _list As List(Of HTMLElement)

        Friend Sub New(list As List(Of HTMLElement))
            _list = list
        End Sub

        Public ReadOnly Property length As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As HTMLElement
            Get
                Return _list(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    <ComVisible(True)>
    Public Class HTMLDocument
        Inherits HTMLElement

        Private Shared ReadOnly VoidTags As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From
            {"area", "base", "br", "col", "embed", "hr", "img", "input", "link", "meta", "param", "source", "track", "wbr", "!doctype"}

        Private Sub New()
            MyBase.New("#document")
        End Sub

        Public ReadOnly Property body As HTMLElement
            Get
                Dim b = getElementsByTagName("body")
                Return If(b.length > 0, b(0), Me)
            End Get
        End Property

        ' Builds the element tree, closing cells, rows and paragraphs that the page leaves open.
        Friend Shared Function Parse(html As String) As HTMLDocument
            Dim doc As New HTMLDocument()
            Dim current As HTMLElement = doc
            Dim tokens = Regex.Matches(html, "<!--.*?-->|<(script|style)\b[^>]*>.*?</\1\s*>|<(/?)([a-zA-Z!][a-zA-Z0-9]*)([^>]*)>|[^<]+|<",
                                       RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            For Each m As Match In tokens
                If m.Value.StartsWith("<!--") OrElse m.Groups(1).Success Then Continue For
                If Not m.Groups(3).Success Then
                    current.Children.Add(m.Value)
                    Continue For
                End If
                Dim tag = m.Groups(3).Value.ToUpperInvariant()
                If m.Groups(2).Value = "/" Then
                    Dim target = current
                    While target IsNot Nothing AndAlso target.tagName <> tag
                        target = target.ParentElement
                    End While
                    If target IsNot Nothing AndAlso target IsNot doc Then current = target.ParentElement
                    Continue For
                End If
                ' Implied end tags.
                Dim closes As String() = Nothing
                Select Case tag
                    Case "TD", "TH" : closes = {"TD", "TH"}
                    Case "TR" : closes = {"TR", "TD", "TH"}
                    Case "THEAD", "TBODY", "TFOOT" : closes = {"THEAD", "TBODY", "TFOOT", "TR", "TD", "TH"}
                    Case "P", "LI", "OPTION" : closes = {tag}
                End Select
                If closes IsNot Nothing Then
                    Dim target = current
                    While target IsNot doc AndAlso target.tagName <> "TABLE" AndAlso Not closes.Contains(target.tagName)
                        target = target.ParentElement
                    End While
                    If target IsNot doc AndAlso closes.Contains(target.tagName) Then current = target.ParentElement
                End If
                Dim el As New HTMLElement(tag) With {.ParentElement = current}
                current.Children.Add(el)
                If Not VoidTags.Contains(tag) AndAlso Not m.Groups(4).Value.EndsWith("/") Then current = el
            Next
            Return doc
        End Function
    End Class

End Namespace
