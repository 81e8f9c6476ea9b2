' Represents one card-reader plugin described by a plugin.xml manifest in its own folder, and
' reads a card ID by loading the plugin's library and showing its form. The path constructor
' parses the manifest into the inherited fields (AppPath, ID, PluginName, Version, ReadFormClass,
' LibraryName) and adds one card entry per card element to SupportCardList. GetCardID then depends
' on that state: it checks the manifest still exists, checks that every requested card type is
' supported, loads the library from AppPath, creates the form named by ReadFormClass, and shows it
' modally. The form passes results back through its Tag as a Hashtable. On success, the card ID is
' padded or cut according to the matching card entry.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml

Namespace AuthDeviceControl.ExtraType
    ''' <summary>
    ''' Plugin class to work with MFP plugin
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLoadableAuthDevicePlugin
        Inherits CAuthDevicePlugin


        ''' <summary>
        ''' Kept private so that an instance can only be built through the path constructor, which
        ''' always tries to fill the fields from a manifest.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Plugin
        ''' </summary>
        ''' <param name="sPath"></param>
        ''' <remarks></remarks>
        Public Sub New(sPath As String)
            ' Errors raised while parsing are swallowed inside LoadManifestData, so the object can
            ' come back with only AppPath set and some or no card entries.
            LoadManifestData(sPath)
        End Sub

        ''' <summary>
        ''' Manifest file name looked up inside the plugin folder, both when loading and in
        ''' IsInstalled.
        ''' </summary>
        Private Const XML_FILENAME As String = "plugin.xml"
        Private Const LODABLE_XML_PLUGIN As String = "plugin"
        Private Const LODABLE_XML_LIBRARY As String = "library"
        Private Const LODABLE_XML_CARD As String = "card"
        Private Const LODABLE_XML_ID As String = "id"
        Private Const LODABLE_XML_NAME As String = "name"
        Private Const LODABLE_XML_CLASS As String = "class"
        Private Const LODABLE_XML_PATH As String = "path"
        Private Const LODABLE_XML_VERSION As String = "version"

        ''' <summary>
        ''' Element and attribute names are matched case-sensitively by the XML reader, so the
        ''' manifest must use this mixed-case spelling exactly.
        ''' </summary>
        Private Const LODABLE_CARD_ATTR_MAXLENGTH As String = "MaxLength"
        Private Const LODABLE_CARD_ATTR_CARDTYPE As String = "cardtype"
        Private Const LODABLE_CARD_ATTR_CARDTYPENAME As String = "displaycardtype"
        ''' <summary>
        ''' The manifest attribute must carry this exact spelling for padding to be read; if it is
        ''' absent, padding is off.
        ''' </summary>
        Private Const LODABLE_CARD_ATTR_WITHPADDING As String = "widhPadding"

        ''' <summary>
        '''GetCardID Fucntion 
        ''' </summary>
        ''' <param name="parent">ownner form</param>
        ''' <param name="ReadCardTypeList">ReadCardTypeList</param>
        ''' <param name="TimeOut">Time out</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function GetCardID(parent As Form, ReadCardTypeList As List(Of CCardTypeInfo.ECardType), Config As String, TimeOut As Integer) As Boolean

            ' Holds the plugin library assembly loaded from AppPath and LibraryName; it is cleared
            ' in the Finally block.
            Dim reflector As Assembly = Nothing

            ' Replaced by the Hashtable that the plugin form leaves in its Tag after the dialog
            ' closes.
            Dim prmlist As New Hashtable

            Try


                ' Only the presence of plugin.xml under AppPath is checked here; a missing library
                ' file shows up later as CreatePluginInstanceError.
                If Not IsInstalled() Then

                    Me.ReadResult = ReadResultEnum.NotInstalledError

                    Return False

                End If

                ' Nothing and an empty list are both rejected before anything is loaded.
                If ReadCardTypeList Is Nothing OrElse ReadCardTypeList.Count = 0 Then

                    Me.ReadResult = ReadResultEnum.ParameterError

                    Return False

                End If

                ' Every requested type must be supported; the first one that is not stops the
                ' call, and nothing is loaded.
                For Each cardType As CCardTypeInfo.ECardType In ReadCardTypeList

                    If Not Me.IsSupportCardType(cardType) Then

                        Me.ReadResult = ReadResultEnum.NotSupportCardTypeError

                        Return False
                    End If

                Next

                Dim sFileName As String = Path.Combine(Me.AppPath, Me.LibraryName)
                Try

                    ' Any load failure, such as a missing file or a file that is not a valid
                    ' assembly, maps to CreatePluginInstanceError rather than UnexpectedError.
                    reflector = Assembly.LoadFrom(sFileName)

                Catch ex As Exception

                    Me.ReadResult = ReadResultEnum.CreatePluginInstanceError

                    Return False

                End Try

                Dim readform As Form

                Try

                    ' If the class name is not found, GetType returns Nothing and reading FullName
                    ' throws, which is caught below as CreatePluginInstanceError; the same happens
                    ' when the created object is not a Form.
                    Dim formType As Type = reflector.[GetType](Me.ReadFormClass)
                    readform = DirectCast(reflector.CreateInstance(formType.FullName), Form)

                Catch ex As Exception

                    Me.ReadResult = ReadResultEnum.CreatePluginInstanceError

                    Return False

                End Try

                ' Blocks until the plugin form closes; the returned DialogResult decides whether
                ' the read counts as success.
                Dim dr As DialogResult = readform.ShowDialog(parent)

                ' The form must leave a Hashtable in Tag; anything else, or a missing Tag that
                ' makes the lookups below fail, ends in the outer Catch with UnexpectedError.
                prmlist = DirectCast(readform.Tag, Hashtable)
                readform.Dispose()

                Dim StatusString As String = DirectCast(prmlist("StatusString"), String)


                ' The earlier result is cleared so that only the branch below decides the final
                ' value.
                Me.ReadResult = ReadResultEnum.None

                Me.ResultMessage = DirectCast(prmlist("StatusString"), String)

                If dr = DialogResult.OK Then

                    ' The card ID is looked up under the upper-cased form of the
                    ' LOADABLE_PRMLIST_CARDID key, so the form must store it under that upper-case
                    ' key.
                    Me.ReadCardID = DirectCast(prmlist(Me.LOADABLE_PRMLIST_CARDID.ToUpper), String)

                    ' The first requested type is recorded, whichever type was actually read, so
                    ' list order matters to callers that pass several types.
                    Me.ReadCardType = ReadCardTypeList(0)

                    Me.ReadResult = ReadResultEnum.[Success]


                    ' Runs after ReadCardType is set because the padding rules come from the card
                    ' entry for that type.
                    Me.ReadCardID = convertCardIdByCardType(Me.ReadCardType, Me.ReadCardID)

                    Return True

                Else

                    ' The form must store StatusCode as a boxed Integer; every code, including
                    ' 902, currently maps to ReadError.
                    Dim errcode As Integer = DirectCast(prmlist("StatusCode"), Integer)

                    Select Case errcode

                        Case 902

                            Me.ReadResult = ReadResultEnum.ReadError

                            Exit Select

                        Case Else

                            Me.ReadResult = ReadResultEnum.ReadError

                            Exit Select
                    End Select

                    Return False


                End If

            Catch ex As Exception

                ' Covers failures after the instance is created, such as a wrong Tag content or a
                ' failing padding lookup.
                Me.ReadResult = ReadResultEnum.UnexpectedError

                Return False

            Finally

                reflector = Nothing


            End Try

            Return True

        End Function

        ''' <summary>
        ''' Convert Card Data according to original data.
        ''' </summary>
        ''' <param name="cardType"></param>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function convertCardIdByCardType(cardType As CCardTypeInfo.ECardType, source As String) As String
            ' Pads with 'F' up to MaxLength*2 hex characters and cuts anything longer. For
            ' example, with MaxLength 4, "1234AB" becomes "1234ABFFFFFFFF" and then "1234ABFF",
            ' while "1234567890" becomes "12345678"; when padding is off, the source is returned
            ' unchanged, whatever its length.
            Dim cardInfo As CCardInfo = Me.GetCardInfo(cardType)
            If cardInfo.RequrePadding Then
                Dim maxLength As Integer = cardInfo.MaxLength
                source += New String("F"c, maxLength * 2)
                Return source.Substring(0, maxLength * 2)
            End If
            Return source
        End Function

        ''' <summary>
        ''' load plugin data from manifest file
        ''' </summary>
        ''' <param name="filePath"></param>
        ''' <remarks></remarks>
        Public Sub LoadManifestData(filePath As String)
            ' The reader targets plugin.xml inside the given folder; errors while reading are
            ' handled by the Try block below.
            Dim doc As New XmlTextReader(Path.Combine(filePath, XML_FILENAME))

            Try

                ' With no resolver, external entities and DTD references in the manifest are not
                ' fetched.
                doc.XmlResolver = Nothing

                With Me
                    ' AppPath is set before parsing, so IsInstalled and GetCardID use this folder
                    ' even when the manifest turns out to be missing or malformed.
                    .AppPath = filePath

                    While doc.Read()
                        Select Case doc.NodeType
                            Case XmlNodeType.Element
                                ' Attributes are read from the opening tag; any attribute that is
                                ' absent comes back as Nothing.
                                If doc.Name = LODABLE_XML_PLUGIN Then
                                    .ID = doc.GetAttribute(LODABLE_XML_ID)
                                    .PluginName = doc.GetAttribute(LODABLE_XML_NAME)
                                    .Version = doc.GetAttribute(LODABLE_XML_VERSION)
                                    .ReadFormClass = doc.GetAttribute(LODABLE_XML_CLASS)

                                End If
                                If doc.Name = LODABLE_XML_LIBRARY Then
                                    .LibraryName = doc.GetAttribute(LODABLE_XML_PATH)
                                End If
                                If doc.Name = LODABLE_XML_CARD Then
                                    ' Each card element becomes a new entry appended to
                                    ' SupportCardList, so repeated ids produce repeated entries;
                                    ' the entry is added only after every attribute has converted.
                                    Dim cardInfo As CCardInfo = New CCardInfo_Extra()
                                    cardInfo.ID = doc.GetAttribute(LODABLE_XML_ID)
                                    ' Name is filled from the id attribute as well, not from a
                                    ' name attribute.
                                    cardInfo.Name = doc.GetAttribute(LODABLE_XML_ID)
                                    cardInfo.CardTypeInfo.DisplayCardName = doc.GetAttribute(LODABLE_CARD_ATTR_CARDTYPENAME)
                                    cardInfo.SetCardType(doc.GetAttribute(LODABLE_CARD_ATTR_CARDTYPE))
                                    ' A missing attribute converts to False and a missing
                                    ' MaxLength to 0; text such as "yes" or "12a" throws, which
                                    ' stops parsing, so later elements are never read while
                                    ' earlier cards remain.
                                    cardInfo.RequrePadding = Convert.ToBoolean(doc.GetAttribute(LODABLE_CARD_ATTR_WITHPADDING))
                                    cardInfo.MaxLength = Convert.ToInt32(doc.GetAttribute(LODABLE_CARD_ATTR_MAXLENGTH))
                                    SupportCardList.Add(cardInfo)
                                End If
                                Exit Select

                            Case Else
                                Exit Select
                        End Select


                    End While
                End With
                doc.Close()

            Catch ex As Exception


            Finally

                ' Closes the reader on both the normal and the error path; any error from Close is
                ' ignored.
                If doc IsNot Nothing Then

                    Try
                        doc.Close()
                    Catch e As Exception
                    Finally

                        doc = Nothing

                    End Try


                End If


            End Try

        End Sub

        ''' <summary>
        '''Check if plugin is installed correctly or not
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsInstalled() As Boolean

            ' Called at the start of each GetCardID, so deleting the manifest after construction
            ' makes later reads fail with NotInstalledError.
            Dim filepath As String = Path.Combine(AppPath, XML_FILENAME)
            Dim fi As New FileInfo(filepath)

            Return fi.Exists

        End Function

    End Class
End Namespace
