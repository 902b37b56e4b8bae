' Stands in for the MSXML DOM (MSXML2: DOMDocument, IXMLDOMNode, IXMLDOMElement, and the node list,
' attribute map and parse error they return), with the members Storm uses (XMLIMPORT.vb), handing
' the work to System.Xml.
'
' IXMLDOMNode and IXMLDOMElement are classes, the element class derived from the node class, and a
' node is wrapped as an IXMLDOMElement exactly when it is an element. So the code can put a node in
' an element variable (a narrowing conversion, allowed under Option Strict Off and checked when it
' runs), as it does with MSXML.

Imports System.IO
Imports System.Xml

Namespace MSXML2

    Public Class DOMDocument
        Private m_doc As New XmlDocument()
        Private m_parseError As New IXMLDOMParseError()

        ''' <summary>Kept for the caller; loading is always synchronous.</summary>
        Public Property async() As Boolean = True

        ''' <summary>False: external DTDs and entities are not fetched.</summary>
        Public Property resolveExternals() As Boolean = True

        ''' <summary>Loads the file. On a malformed or unreadable file it returns False and parseError tells why.</summary>
        Public Function load(ByVal xmlSource As String) As Boolean
            m_doc = New XmlDocument()
            If Not resolveExternals Then m_doc.XmlResolver = Nothing
            Try
                Using s As New FileStream(xmlSource, FileMode.Open, FileAccess.Read)
                    m_doc.Load(s)
                End Using
                m_parseError = New IXMLDOMParseError()
                Return True
            Catch ex As XmlException
                Dim src As String = String.Empty
                If ex.LineNumber > 0 Then src = File.ReadLines(xmlSource).ElementAtOrDefault(ex.LineNumber - 1)
                m_parseError = New IXMLDOMParseError(ex.HResult, ex.LineNumber, ex.LinePosition, src, ex.Message)
            Catch ex As IOException
                m_parseError = New IXMLDOMParseError(ex.HResult, 0, 0, String.Empty, ex.Message)
            Catch ex As UnauthorizedAccessException
                m_parseError = New IXMLDOMParseError(ex.HResult, 0, 0, String.Empty, ex.Message)
            End Try
            m_doc = New XmlDocument()
            Return False
        End Function

        Public Sub save(ByVal destination As String)
            m_doc.Save(destination)
        End Sub

        Public ReadOnly Property parseError() As IXMLDOMParseError
            Get
                Return m_parseError
            End Get
        End Property

        Public ReadOnly Property childNodes() As IXMLDOMNodeList
            Get
                Return New IXMLDOMNodeList(m_doc.ChildNodes)
            End Get
        End Property

        Public ReadOnly Property documentElement() As IXMLDOMElement
            Get
                Return CType(IXMLDOMNode.Wrap(m_doc.DocumentElement), IXMLDOMElement)
            End Get
        End Property
    End Class

    Public Class IXMLDOMNode
        Protected ReadOnly m_node As XmlNode

        Friend Sub New(ByVal node As XmlNode)
            m_node = node
        End Sub

        Friend Shared Function Wrap(ByVal node As XmlNode) As IXMLDOMNode
            If node Is Nothing Then Return Nothing
            If TypeOf node Is XmlElement Then Return New IXMLDOMElement(node)
            Return New IXMLDOMNode(node)
        End Function

        Public ReadOnly Property nodeName() As String
            Get
                Return m_node.Name
            End Get
        End Property

        ''' <summary>The text of the node and all below it; setting it replaces the node's content (an attribute's value).</summary>
        Public Property text() As String
            Get
                Return m_node.InnerText
            End Get
            Set(ByVal value As String)
                m_node.InnerText = value
            End Set
        End Property

        ''' <summary>The first node that the XPath expression selects from this node, or Nothing.</summary>
        Public Function selectSingleNode(ByVal queryString As String) As IXMLDOMNode
            Return Wrap(m_node.SelectSingleNode(queryString))
        End Function
    End Class

    Public Class IXMLDOMElement
        Inherits IXMLDOMNode

        Friend Sub New(ByVal node As XmlNode)
            MyBase.New(node)
        End Sub

        Public ReadOnly Property tagName() As String
            Get
                Return m_node.Name
            End Get
        End Property

        Public ReadOnly Property childNodes() As IXMLDOMNodeList
            Get
                Return New IXMLDOMNodeList(m_node.ChildNodes)
            End Get
        End Property

        Public ReadOnly Property attributes() As IXMLDOMNamedNodeMap
            Get
                Return New IXMLDOMNamedNodeMap(m_node.Attributes)
            End Get
        End Property
    End Class

    Public Class IXMLDOMNodeList
        Implements IEnumerable

        Private ReadOnly m_list As XmlNodeList

        Friend Sub New(ByVal list As XmlNodeList)
            m_list = list
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim nodes As New List(Of IXMLDOMNode)
            For Each n As XmlNode In m_list
                nodes.Add(IXMLDOMNode.Wrap(n))
            Next
            Return nodes.GetEnumerator()
        End Function
    End Class

    Public Class IXMLDOMNamedNodeMap
        Private ReadOnly m_map As XmlNamedNodeMap

        Friend Sub New(ByVal map As XmlNamedNodeMap)
            m_map = map
        End Sub

        ''' <summary>The attribute of that name, or Nothing.</summary>
        Public Function getNamedItem(ByVal name As String) As IXMLDOMNode
            Return IXMLDOMNode.Wrap(m_map.GetNamedItem(name))
        End Function
    End Class

    Public Class IXMLDOMParseError
        Private ReadOnly m_errorCode, m_line, m_linepos As Integer
        Private ReadOnly m_srcText, m_reason As String

        ''' <summary>No error.</summary>
        Friend Sub New()
            Me.New(0, 0, 0, String.Empty, String.Empty)
        End Sub

        Friend Sub New(ByVal errorCode As Integer, ByVal line As Integer, ByVal linepos As Integer, ByVal srcText As String, ByVal reason As String)
            m_errorCode = errorCode
            m_line = line
            m_linepos = linepos
            m_srcText = srcText
            m_reason = reason
        End Sub

        ''' <summary>0 when the last load succeeded.</summary>
        Public ReadOnly Property errorCode() As Integer
            Get
                Return m_errorCode
            End Get
        End Property

        Public ReadOnly Property line() As Integer
            Get
                Return m_line
            End Get
        End Property

        Public ReadOnly Property linepos() As Integer
            Get
                Return m_linepos
            End Get
        End Property

        ''' <summary>The text of the line with the error.</summary>
        Public ReadOnly Property srcText() As String
            Get
                Return m_srcText
            End Get
        End Property

        Public ReadOnly Property reason() As String
            Get
                Return m_reason
            End Get
        End Property
    End Class

End Namespace
