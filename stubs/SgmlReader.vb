' Stand-in for Sgml.SgmlReader, the SGML/HTML reader that the WriteMainHTMLFromTemplate functions
' copy a template start page with; that library is not served here. HtmlAgilityPack parses the
' page, and this class walks its nodes in document order as an XmlReader-like stream.
Namespace Global.Sgml
    Public Class SgmlReader
        ' HTML's empty elements: they come with no end element.
        Private Shared ReadOnly EmptyElements() As String = {"area", "base", "basefont", "br", "col", "embed", "frame", "hr", "img", "input", "isindex", "link", "meta", "param"}

        Private m_Href As String
        Private m_DocType As String
        Private m_Nodes As List(Of HtmlAgilityPack.HtmlNode)
        Private m_IsEnd As List(Of Boolean)
        Private m_Index As Integer = -1
        Private m_Attribute As Integer = -1

        Public Property Href() As String
            Get
                Return m_Href
            End Get
            Set(ByVal value As String)
                m_Href = value
            End Set
        End Property

        Public Property DocType() As String
            Get
                Return m_DocType
            End Get
            Set(ByVal value As String)
                m_DocType = value
            End Set
        End Property

        Private ReadOnly Property Node() As HtmlAgilityPack.HtmlNode
            Get
                Return m_Nodes(m_Index)
            End Get
        End Property

        ''' <summary>
        ''' Moves to the next node; the template is parsed on the first call.
        ''' </summary>
        Public Function Read() As Boolean
            If m_Nodes Is Nothing Then
                Dim doc As New HtmlAgilityPack.HtmlDocument()
                ' ISO-8859-1 keeps every byte, as the callers write the page in it.
                doc.Load(m_Href, System.Text.Encoding.GetEncoding("ISO-8859-1"))
                m_Nodes = New List(Of HtmlAgilityPack.HtmlNode)
                m_IsEnd = New List(Of Boolean)
                AddNodes(doc.DocumentNode)
            End If
            m_Attribute = -1
            m_Index += 1
            Return m_Index < m_Nodes.Count
        End Function

        Private Sub AddNodes(ByVal parent As HtmlAgilityPack.HtmlNode)
            For Each child As HtmlAgilityPack.HtmlNode In parent.ChildNodes
                m_Nodes.Add(child)
                m_IsEnd.Add(False)
                If child.NodeType = HtmlAgilityPack.HtmlNodeType.Element Then
                    AddNodes(child)
                    If Array.IndexOf(EmptyElements, child.Name.ToLower) < 0 Then
                        m_Nodes.Add(child)
                        m_IsEnd.Add(True)
                    End If
                End If
            Next
        End Sub

        Public ReadOnly Property NodeType() As System.Xml.XmlNodeType
            Get
                If m_Attribute >= 0 Then Return System.Xml.XmlNodeType.Attribute
                Select Case Node.NodeType
                    Case HtmlAgilityPack.HtmlNodeType.Element
                        If m_IsEnd(m_Index) Then Return System.Xml.XmlNodeType.EndElement
                        Return System.Xml.XmlNodeType.Element
                    Case HtmlAgilityPack.HtmlNodeType.Text
                        If Node.InnerHtml.Trim() = "" Then Return System.Xml.XmlNodeType.Whitespace
                        Return System.Xml.XmlNodeType.Text
                    Case Else
                        Return System.Xml.XmlNodeType.Comment
                End Select
            End Get
        End Property

        ''' <summary>
        ''' The attribute's name while on an attribute, else the element's name as the template
        ''' spells it.
        ''' </summary>
        Public ReadOnly Property Name() As String
            Get
                If m_Attribute >= 0 Then Return Node.Attributes(m_Attribute).OriginalName
                Return Node.OriginalName
            End Get
        End Property

        Public ReadOnly Property Value() As String
            Get
                If m_Attribute >= 0 Then Return Node.Attributes(m_Attribute).Value
                If Node.NodeType = HtmlAgilityPack.HtmlNodeType.Text Then Return Node.InnerHtml
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' From the element to its attributes in document order; False after the last.
        ''' </summary>
        Public Function MoveToNextAttribute() As Boolean
            If Node.NodeType <> HtmlAgilityPack.HtmlNodeType.Element OrElse m_IsEnd(m_Index) Then Return False
            If m_Attribute + 1 >= Node.Attributes.Count Then Return False
            m_Attribute += 1
            Return True
        End Function

        ''' <summary>
        ''' The text of the current text node; "" on any other node.
        ''' </summary>
        Public Function ReadString() As String
            If m_Attribute < 0 AndAlso Node.NodeType = HtmlAgilityPack.HtmlNodeType.Text Then Return Node.InnerHtml
            Return ""
        End Function

        Public Sub Close()
            m_Nodes = Nothing
            m_IsEnd = Nothing
            m_Index = -1
        End Sub
    End Class
End Namespace
