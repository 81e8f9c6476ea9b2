' Fills a card-device plugin descriptor from an XML manifest by reading its elements once, start
' to end. The plugin element supplies id, name, version and form class; the library element
' supplies the library path. Any read error is swallowed, so the target keeps whatever fields were
' set before the failure.
Imports System.Xml

Public Class ManifestReader

#Region "Manifest data - xml file plugin define"
    Private Const LODABLE_XML_PLUGIN As String = "plugin"
    Private Const LODABLE_XML_LIBRARY As String = "library"
    Private Const LODABLE_XML_CARD As String = "card"
    Private Const LODABLE_XML_ID As String = "id"
    Private Const LODABLE_XML_NAME As String = "name"
    Private Const LODABLE_XML_CLASS As String = "class"
    Private Const LODABLE_XML_PATH As String = "path"
    Private Const LODABLE_XML_VERSION As String = "version"
    Private Const LODABLE_CARD_ATTR_MAXLENGTH As String = "MaxLength"
    Private Const LODABLE_CARD_ATTR_CARDTYPE As String = "cardtype"
    Private Const LODABLE_CARD_ATTR_CARDTYPENAME As String = "displaycardtype"
    Private Const LODABLE_CARD_ATTR_WITHPADDING As String = "widhPadding"

#End Region

#Region "Public static method"
    ''' <summary>Method to load manifest data</summary>
    ''' <param name="target">Plugin to load</param>
    ''' <param name="filePath">Path file</param>
    Public Shared Sub LoadManifestData(ByVal target As AuthDeviceControl.CAuthDevicePlugin, ByVal filePath As String)
        'Step1: Load file technology supported xml
        Dim r As New XmlTextReader(filePath)
        ' With no resolver, external DTDs or entities referenced by the manifest are not fetched.
        r.XmlResolver = Nothing
        Try
            With target
                ' AppPath is set before parsing begins, so it is kept even when reading fails.
                .AppPath = filePath 'update path
                While r.Read()
                    Select Case r.NodeType
                        Case XmlNodeType.Element
                            ' A missing attribute makes GetAttribute return Nothing, which then
                            ' overwrites the field; if several plugin elements appear, the last
                            ' one wins.
                            If r.Name = LODABLE_XML_PLUGIN Then
                                .ID = r.GetAttribute(LODABLE_XML_ID)
                                .PluginName = r.GetAttribute(LODABLE_XML_NAME)
                                .Version = r.GetAttribute(LODABLE_XML_VERSION)
                                .ReadFormClass = r.GetAttribute(LODABLE_XML_CLASS)
                            End If
                            If r.Name = LODABLE_XML_LIBRARY Then
                                .LibraryName = r.GetAttribute(LODABLE_XML_PATH)
                            End If
                    End Select
                End While
            End With
            r.Close()
        Catch ex As Exception
        Finally
            ' Closing here releases the file when an exception skips the earlier Close; errors
            ' from this second close are ignored.
            If Not r Is Nothing Then
                Try
                    r.Close()
                Catch ex As Exception
                Finally
                    r = Nothing
                End Try
            End If
        End Try
    End Sub
#End Region

End Class
