Imports System.Xml

Public Class XmlTests
    <Fact>
    Public Sub BuildsPathsElementsAndAttributes()
        Dim doc As New XmlDocument()
        doc.LoadXml("<root><a/></root>")
        Dim b As XmlNode = TelvoTra.Utils.Xml.SelectOrCreatePath(doc, "/a//b")
        Assert.Same(b, TelvoTra.Utils.Xml.SelectOrCreatePath(doc, "a/b"))
        TelvoTra.Utils.Xml.AppendElement(doc, b, "empty", "  ")
        TelvoTra.Utils.Xml.AppendElement(doc, b, "name", "x")
        TelvoTra.Utils.Xml.AppendAttribute(doc, b, "id", "1")
        TelvoTra.Utils.Xml.AppendAttribute(doc, b, "id", "2")
        Assert.Equal("<root><a><b id=""2""><empty /><name>x</name></b></a></root>", doc.OuterXml)
        Assert.Equal("x", TelvoTra.Utils.Xml.GetNodeText(doc.SelectSingleNode("//name")))
        Assert.Equal("", TelvoTra.Utils.Xml.GetNodeText(doc.SelectSingleNode("//none")))
    End Sub
End Class
