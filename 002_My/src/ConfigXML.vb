' Wraps one XmlElement so configuration files can be read section by section and the connection
' settings can be rewritten. The constructors either load a file and pick a root element, or wrap
' an element already found. GetSection and GetSections search all descendants by tag name and
' return new wrappers. SetSection and SaveConfigurationDataBase save through the xDoc field, which
' only the single-path constructor assigns.
Imports System.Xml

Public Class ConfigXML
    Private xElmntRoot As XmlElement
    Private xDoc As XmlDocument
    Public Sub New(ByVal xmlFilePath As String)

        xDoc = New XmlDocument()
        xDoc.Load(xmlFilePath)

        ' SelectSingleNode with a bare name only matches a top-level configuration element; if
        ' that element is absent, the root stays Nothing.
        Dim xRoot As XmlNode = xDoc.SelectSingleNode("configuration")
        xElmntRoot = CType(xRoot, XmlElement)

    End Sub
    Public Sub New(ByRef element As XmlElement)
        xElmntRoot = element
    End Sub
    Public Sub New(ByVal xmlFilePath As String, ByVal rootElementName As String)
        Dim xDoc As XmlDocument = New XmlDocument()
        xDoc.Load(xmlFilePath)

        Dim xRoot As XmlNode = xDoc.GetElementsByTagName(rootElementName).Item(0)
        xElmntRoot = CType(xRoot, XmlElement)

    End Sub

    Public Function GetSection(ByVal sectionName As String) As ConfigXML

        ' Searches every depth below the wrapped element, not only direct children, and takes the
        ' first match in document order; no match gives Nothing.
        Dim xSection As XmlNode = xElmntRoot.GetElementsByTagName(sectionName).Item(0)

        If TypeOf xSection Is XmlElement Then
            Return New ConfigXML(CType(xSection, XmlElement))
        Else : Return Nothing
        End If

    End Function
    Public Function GetSections(ByVal sectionName As String) As ArrayList

        Dim xSectionChilds As New ArrayList
        Dim xSection As XmlNode
        For Each xSection In xElmntRoot.GetElementsByTagName(sectionName)
            If TypeOf xSection Is XmlElement Then
                xSectionChilds.Add(New ConfigXML(CType(xSection, XmlElement)))
            End If
        Next

        Return xSectionChilds

    End Function
    Public Function GetAttributeValue(ByVal attributeName As String) As String

        Return xElmntRoot.GetAttribute(attributeName)

    End Function
    Public Function GetValue() As String
        ' InnerText joins the text of all descendants, so on a section with children it returns
        ' their texts run together.
        Return xElmntRoot.InnerText
    End Function

    Public Function GetName() As String
        Return xElmntRoot.Name
    End Function

    Public Sub SetSection(iSectionName As String, ByVal value As String)
        ' Item returns the first child element with that name, so only the first database element
        ' changes. A missing database or section element throws NullReferenceException.
        xElmntRoot.Item("database").Item(iSectionName).InnerText = value
        xDoc.Save("winsrtcnf.xml")
    End Sub


    Public Sub SaveConfigurationDataBase(ByVal iDic As Generic.Dictionary(Of String, ItemListXML))
        Dim iKeys As Generic.Dictionary(Of String, ItemListXML).KeyCollection = iDic.Keys

        ' RemoveAll drops every child and attribute of the root, so the saved file holds exactly
        ' one database element per dictionary entry. The keys themselves are not written.
        xElmntRoot.RemoveAll()
        Dim xSectionD As XmlElement

        For Each iKey As String In iKeys
            xSectionD = xDoc.CreateElement("database")
            xElmntRoot.AppendChild(xSectionD)

            With xSectionD

                Dim xSection As XmlElement = xDoc.CreateElement("server")
                xSection.InnerText = iDic.Item(iKey).Server
                .AppendChild(xSection)

                xSection = xDoc.CreateElement("databasename")
                xSection.InnerText = iDic.Item(iKey).DataBase
                .AppendChild(xSection)

                xSection = xDoc.CreateElement("integratedSecurity")
                xSection.InnerText = iDic.Item(iKey).IntegratedSec
                .AppendChild(xSection)

                xSection = xDoc.CreateElement("user")
                xSection.InnerText = iDic.Item(iKey).User
                .AppendChild(xSection)

                xSection = xDoc.CreateElement("password")
                xSection.InnerText = iDic.Item(iKey).Passwd
                .AppendChild(xSection)

                xSection = xDoc.CreateElement("persistSecurityInfo")
                xSection.InnerText = "False"
                .AppendChild(xSection)

                xSection = xDoc.CreateElement("packetSize")
                xSection.InnerText = "4096"
                .AppendChild(xSection)

            End With
        Next

        xDoc.Save("winsrtcnf.xml")

    End Sub
End Class
