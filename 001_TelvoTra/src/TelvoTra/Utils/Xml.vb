' Supplies small static XML helpers: reading a node's text safely, walking a slash-separated path
' from the document root and creating missing elements along it, and appending child elements or
' attributes.
Imports System.Xml

Namespace TelvoTra.Utils
Public Class Xml

    ''' <summary>
    ''' A missing node gives String.Empty instead of Nothing.
    ''' </summary>
    Friend Shared Function GetNodeText(ByVal nNode As XmlNode) As String
        Dim sData As String = String.Empty
        If Not (nNode Is Nothing) Then sData = nNode.InnerText
        Return sData
    End Function

    Friend Shared Function SelectOrCreatePath(ByVal docNode As XmlDocument, ByVal sPath As String) As XmlNode
        ' Empty segments are dropped, so "/a//b/" walks a then b. The document must already have a
        ' root element.
        Dim aNodes As String() = sPath.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
        Dim docParentNode As XmlNode = docNode.DocumentElement

        For Each sNodeName As String In aNodes
            ' Each segment is used as an XPath relative to the current node, so an existing first
            ' match is reused. For example, in a document whose root has a but no b, "a/b" creates
            ' b under a and returns it.
            Dim docChildNode As XmlNode = docParentNode.SelectSingleNode(sNodeName)
            If docChildNode Is Nothing Then
                Dim elem As XmlElement = docNode.CreateElement(sNodeName)
                docChildNode = docParentNode.AppendChild(elem)
            End If
            docParentNode = docChildNode
        Next
        Return docParentNode
    End Function

    Friend Shared Function AppendElement(ByVal docNode As XmlDocument, ByVal nParent As XmlNode, ByVal sNodeName As String, ByVal sNodeValue As String) As XmlElement
        Dim elem As XmlElement = docNode.CreateElement(sNodeName)
        nParent.AppendChild(elem)
        ' A value that is Nothing or only whitespace leaves the new element empty.
        If Not (sNodeValue Is Nothing) AndAlso (sNodeValue.Trim.Length > 0) Then
            elem.InnerText = sNodeValue
        End If
        Return elem
    End Function

    Friend Shared Sub AppendAttribute(ByVal docNode As XmlDocument, ByVal nNode As XmlNode, ByVal sAttributeName As String, ByVal sAttributeValue As String)
        Dim attr As XmlAttribute = docNode.CreateAttribute(sAttributeName)
        attr.Value = sAttributeValue
        nNode.Attributes.Append(attr)
    End Sub
End Class
End Namespace
