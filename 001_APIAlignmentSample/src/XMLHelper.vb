Imports System.Xml

''' <summary>
''' Reads and writes one attribute of an element in a small XML settings file (ConfigSettings.xml).
''' </summary>
Public Class XMLHelper

    ''' <summary>
    ''' The attribute's value at the element path, or "" when the file, element or attribute is missing.
    ''' </summary>
    Public Shared Function Read_XML_Value(fileName As String, xPath As String, attributeName As String) As String
        If Not IO.File.Exists(fileName) Then Return ""
        Dim doc As New XmlDocument
        doc.Load(fileName)
        Dim node = TryCast(doc.SelectSingleNode(xPath), XmlElement)
        If node Is Nothing OrElse Not node.HasAttribute(attributeName) Then Return ""
        Return node.GetAttribute(attributeName)
    End Function

    ''' <summary>
    ''' Sets the attribute at the element path (a path of plain element names, "/a/b/c"), making the
    ''' file, its folder and the elements that are missing.
    ''' </summary>
    Public Shared Sub Write_XML_Value(fileName As String, xPath As String, attributeName As String, value As Object)
        Dim doc As New XmlDocument
        If IO.File.Exists(fileName) Then doc.Load(fileName)
        Dim parent As XmlNode = doc
        For Each name In xPath.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim child = parent.SelectSingleNode(name)
            If child Is Nothing Then child = parent.AppendChild(doc.CreateElement(name))
            parent = child
        Next
        CType(parent, XmlElement).SetAttribute(attributeName, Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(fileName))
        doc.Save(fileName)
    End Sub
End Class
