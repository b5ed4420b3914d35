' Stands in for MSDN.Html.Editor.HtmlEditorControl and mshtml's document: the HTML body edited as text, parsed by HtmlAgilityPack.
Imports System.Net
Imports HtmlAgilityPack

Namespace Global.mshtml

    Public Interface IHTMLDocument2
        ReadOnly Property body As IHTMLElement
        ReadOnly Property images As IEnumerable
    End Interface

    Public Interface IHTMLElement
        Property innerHTML As String
        ReadOnly Property outerHTML As String
        ReadOnly Property outerText As String
    End Interface

    Public Class HTMLImgClass
        Private ReadOnly _node As HtmlNode, _changed As Action

        Friend Sub New(node As HtmlNode, changed As Action)
            _node = node : _changed = changed
        End Sub

        Public Property src As String
            Get
                Return _node.GetAttributeValue("src", "")
            End Get
            Set(value As String)
                _node.SetAttributeValue("src", value) : _changed()
            End Set
        End Property
    End Class

End Namespace

Namespace Global.MSDN.Html.Editor

    Public Class HtmlEditorControl
        Inherits UserControl

        ''' <summary>
        ''' The body is shown as raw HTML source in a text box, where the real control renders it
        ''' for WYSIWYG editing.
        ''' </summary>
        Private ReadOnly _box As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Both, .AcceptsReturn = True,
            .AcceptsTab = True, .Font = New Font(FontFamily.GenericMonospace, 9)}

        Public Sub New()
            Controls.Add(_box)
        End Sub

        ' The body's inner HTML; of a whole document only the body is kept.
        Public Property BodyHtml As String
            Get
                Return _box.Text
            End Get
            Set(value As String)
                _box.Text = HtmlDoc.BodyOf(value)
            End Set
        End Property

        ' The body as plain text; text given here becomes the whole body.
        Public Property InnerText As String
            Get
                Return New HtmlDoc(Nothing, _box.Text).outerText
            End Get
            Set(value As String)
                _box.Text = WebUtility.HtmlEncode(If(value, ""))
            End Set
        End Property

        ' Text put in at the caret, in place of the selection.
        Public Property SelectedText As String
            Get
                Return WebUtility.HtmlDecode(_box.SelectedText)
            End Get
            Set(value As String)
                _box.SelectedText = WebUtility.HtmlEncode(If(value, ""))
            End Set
        End Property

        ' An mshtml.IHTMLDocument2 of the body; what is changed in it shows here too.
        Public Function GetDocument() As Object
            ' Each call parses a fresh copy of the box's text, so later typing is not seen through
            ' it, unlike the real control's live document.
            Return New HtmlDoc(Me, _box.Text)
        End Function

        Friend Sub ShowBody(html As String)
            _box.Text = html
        End Sub
    End Class

    Friend Class HtmlDoc
        Implements mshtml.IHTMLDocument2, mshtml.IHTMLElement
        Private ReadOnly _doc As New HtmlDocument, _editor As HtmlEditorControl, _body As HtmlNode

        Friend Sub New(editor As HtmlEditorControl, bodyHtml As String)
            _editor = editor
            _doc.LoadHtml("<html><body>" & bodyHtml & "</body></html>")
            _body = _doc.DocumentNode.SelectSingleNode("//body")
        End Sub

        Friend Shared Function BodyOf(html As String) As String
            Dim d As New HtmlDocument
            d.LoadHtml(If(html, ""))
            Dim b = d.DocumentNode.SelectSingleNode("//body")
            Return If(b Is Nothing, html, b.InnerHtml)
        End Function

        Private Sub Changed()
            If _editor IsNot Nothing Then _editor.ShowBody(_body.InnerHtml)
        End Sub

        Public ReadOnly Property body As mshtml.IHTMLElement Implements mshtml.IHTMLDocument2.body
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property images As IEnumerable Implements mshtml.IHTMLDocument2.images
            Get
                ' A list copied when read, not mshtml's live collection: images added later are
                ' missing from it.
                Return (From n In _body.Descendants("img") Select New mshtml.HTMLImgClass(n, AddressOf Changed)).ToList()
            End Get
        End Property

        ' Setting it with a whole body (or document) keeps only what is inside the body.
        Public Property innerHTML As String Implements mshtml.IHTMLElement.innerHTML
            Get
                Return _body.InnerHtml
            End Get
            Set(value As String)
                _body.InnerHtml = BodyOf(value) : Changed()
            End Set
        End Property

        Public ReadOnly Property outerHTML As String Implements mshtml.IHTMLElement.outerHTML
            Get
                Return _body.OuterHtml
            End Get
        End Property

        Public ReadOnly Property outerText As String Implements mshtml.IHTMLElement.outerText
            Get
                Return WebUtility.HtmlDecode(_body.InnerText)
            End Get
        End Property
    End Class

End Namespace
