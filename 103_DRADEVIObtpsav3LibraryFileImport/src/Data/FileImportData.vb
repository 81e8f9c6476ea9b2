' Holds the data objects passed into and out of a file import. CRequest carries the caller's
' settings and per-target options, CResult carries the outcome, and CFileImportData groups both
' with internal settings and form state. Each class copies itself through a Copy method that calls
' the Copy method of every nested object. The request-side and result-side SetV3DataObject methods
' fill an existing v3 object in place from the matching v2 object. A parent passes the whole v2
' request or result to each child, and the child reads only its own sub-object from it. Enum
' values cross from v2 to v3 by member name, not by number.
#Region "インポート"

Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV32.Constant.Fixed

#End Region

Namespace Data

    ''' <summary>
    ''' Groups the request, result, setting data, open forms and application settings for one
    ''' import. Every field is created when the object is built, so a getter returns a usable object
    ''' unless a setter has stored Nothing.
    ''' </summary>
    Friend Class CFileImportData

#Region " Field "

        Private myRequest As New CRequest
        Private myResult As New CResult
        Private mySettingData As New Data.Info.Parameter.CSettingData
        ''' <summary>
        ''' Untyped ArrayList, so items come back as Object and must be cast by the caller.
        ''' </summary>
        Private myForms As New ArrayList
        Private myAppSetting As New Info.Parameter.CAppSetting

#End Region

#Region " Property "

        Friend Property Request() As CRequest
            Get
                Return myRequest
            End Get
            Set(ByVal value As CRequest)
                myRequest = value
            End Set
        End Property

        Friend Property Result() As CResult
            Get
                Return myResult
            End Get
            Set(ByVal value As CResult)
                myResult = value
            End Set
        End Property

        Friend Property SettingData() As Info.Parameter.CSettingData
            Get
                Return mySettingData
            End Get
            Set(ByVal value As Info.Parameter.CSettingData)
                mySettingData = value
            End Set
        End Property

        Friend Property Forms() As ArrayList
            Get
                Return myForms
            End Get
            Set(ByVal value As ArrayList)
                myForms = value
            End Set
        End Property

        Friend Property AppSetting() As Info.Parameter.CAppSetting
            Get
                Return myAppSetting
            End Get
            Set(ByVal value As Info.Parameter.CAppSetting)
                myAppSetting = value
            End Set
        End Property


#End Region

    End Class

#Region "アドレス帳request"

    ''' <summary>
    ''' Input to an import. It holds common UI settings, limit settings, the chosen target kind, and
    ''' option groups for all three target kinds. All three groups exist whatever ImportItem says.
    ''' </summary>
    Public Class CRequest

#Region " Field "

        Private myCommonSetting As New Info.Parameter.CCommonSetting
        Private myImportLimitSetting As New Info.Parameter.CImportLimitSetting
        ''' <summary>
        ''' Not initialized, so it reads as ABBR (0) until it is set or converted.
        ''' </summary>
        Private myImportItem As Constant.Fixed.EImportItem
        Private myAbbrRequestItems As New Info.CAbbrRequestItems
        Private myTrackRequestItems As New Info.CTrackRequestItems
        Private myUserRequestItems As New Info.CUserRequestItems
        Private myImportData As New Info.Parameter.CImportData
        ''' <summary>
        ''' Nothing until it is assigned directly or filled by SetV3DataObject.
        ''' </summary>
        Private myVersionKey As String

#End Region

#Region " Property "


        Public Property CommonSetting() As Info.Parameter.CCommonSetting
            Get
                Return myCommonSetting
            End Get
            Set(ByVal value As Info.Parameter.CCommonSetting)
                myCommonSetting = value
            End Set
        End Property

        Public Property ImportLimitSetting() As Info.Parameter.CImportLimitSetting
            Get
                Return myImportLimitSetting
            End Get
            Set(ByVal value As Info.Parameter.CImportLimitSetting)
                myImportLimitSetting = value
            End Set
        End Property

        Public Property ImportItem() As Constant.Fixed.EImportItem
            Get
                Return myImportItem
            End Get
            Set(ByVal value As Constant.Fixed.EImportItem)
                myImportItem = value
            End Set
        End Property

        Public Property AbbrRequestItems() As Info.CAbbrRequestItems
            Get
                Return myAbbrRequestItems
            End Get
            Set(ByVal value As Info.CAbbrRequestItems)
                myAbbrRequestItems = value
            End Set
        End Property

        Public Property TrackRequestItems() As Info.CTrackRequestItems
            Get
                Return myTrackRequestItems
            End Get
            Set(ByVal value As Info.CTrackRequestItems)
                myTrackRequestItems = value
            End Set
        End Property

        Public Property UserRequestItems() As Info.CUserRequestItems
            Get
                Return myUserRequestItems
            End Get
            Set(ByVal value As Info.CUserRequestItems)
                myUserRequestItems = value
            End Set
        End Property

        Public Property ImportData() As Info.Parameter.CImportData
            Get
                Return myImportData
            End Get
            Set(ByVal value As Info.Parameter.CImportData)
                myImportData = value
            End Set
        End Property

        Public Property VersionKey() As String
            Get
                Return myVersionKey
            End Get
            Set(ByVal value As String)
                myVersionKey = value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Builds a new request whose nested objects come from their own Copy methods, so the copy
        ''' does not share those containers with this request. ImportItem is an enum value and
        ''' VersionKey is an immutable string, so assigning them directly is enough. If any nested
        ''' property was set to Nothing, the matching Copy call throws NullReferenceException.
        ''' </summary>
        Friend Function Copy() As CRequest

            Dim objRequest As CRequest

            objRequest = New CRequest
            With objRequest
                .CommonSetting = Me.CommonSetting.Copy()
                .ImportLimitSetting = Me.ImportLimitSetting.Copy()
                .ImportItem = Me.ImportItem
                .AbbrRequestItems = Me.AbbrRequestItems.Copy()
                .TrackRequestItems = Me.TrackRequestItems.Copy()
                .UserRequestItems = Me.UserRequestItems.Copy()
                .ImportData = Me.ImportData.Copy()
                .VersionKey = Me.VersionKey
            End With

            Return objRequest

        End Function

        ''' <summary>
        ''' Overwrites this request in place from a v2 request. Each nested converter receives the
        ''' same whole v2 object and reads its own sub-object from it, so adding a new nested group
        ''' follows the same pattern. A Nothing argument throws on the first nested call.
        ''' </summary>
        Public Sub SetV3DataObject(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest)

            With objRequest

                Me.CommonSetting.SetV3DataObject(objRequest)
                Me.ImportLimitSetting.SetV3DataObject(objRequest)

                ' Maps by member name. For example, v2 TRACK becomes v3 TRACK, which is 1 here,
                ' whatever number v2 uses. There is no Case Else, so a v2 value with no matching
                ' case leaves ImportItem as it was.
                Select Case .ImportItem

                    Case v2.Library.FileImportLib.Constant.Fixed.EImportItem.ABBR
                        Me.ImportItem = Constant.Fixed.EImportItem.ABBR

                    Case v2.Library.FileImportLib.Constant.Fixed.EImportItem.TRACK
                        Me.ImportItem = Constant.Fixed.EImportItem.TRACK

                    Case v2.Library.FileImportLib.Constant.Fixed.EImportItem.USER
                        Me.ImportItem = Constant.Fixed.EImportItem.USER

                End Select

                Me.AbbrRequestItems.SetV3DataObject(objRequest)
                Me.TrackRequestItems.SetV3DataObject(objRequest)
                Me.UserRequestItems.SetV3DataObject(objRequest)
                Me.ImportData.SetV3DataObject(objRequest)

                ' The string reference is copied as is, so Nothing in the v2 request becomes
                ' Nothing here.
                Me.VersionKey = .VersionKey

            End With

        End Sub

#End Region

    End Class

#End Region

#Region " 返却データ Class "

    ''' <summary>
    ''' Output of an import. It holds the final status, the detected file class, the limit-list
    ''' choice, the imported device data and the automatic-conversion choices.
    ''' </summary>
    Public Class CResult

#Region " Field "

        ''' <summary>
        ''' With no initializers, a new result reads Status NONE (0), FileClass NONE (0) and
        ''' LimitListSelect START_ROW (0).
        ''' </summary>
        Private myStatus As Constant.Fixed.EStatus

        Private myFileClass As Constant.Fixed.EFileClass

        Private myLimitListSelect As Constant.Fixed.ELimitListSelect

        ''' <summary>
        ''' Created eagerly, so DataObjectV32 is never Nothing on a fresh result.
        ''' </summary>
        Private myDataObjectV32 As New DataObjectV32.CDevice

        Private myAbbrAutoChange As New Info.Parameter.CAbbrAutoChange

#End Region

#Region " Property "


        Public Property Status() As Constant.Fixed.EStatus
            Get
                Return myStatus
            End Get
            Set(ByVal value As Constant.Fixed.EStatus)
                myStatus = value
            End Set
        End Property

        Public Property FileClass() As Constant.Fixed.EFileClass
            Get
                Return myFileClass
            End Get
            Set(ByVal value As Constant.Fixed.EFileClass)
                myFileClass = value
            End Set
        End Property

        Public Property LimitListSelect() As Constant.Fixed.ELimitListSelect
            Get
                Return myLimitListSelect
            End Get
            Set(ByVal value As Constant.Fixed.ELimitListSelect)
                myLimitListSelect = value
            End Set
        End Property

        Public Property DataObjectV32() As dataobjectv32.CDevice
            Get
                Return myDataObjectV32
            End Get
            Set(ByVal value As dataobjectv32.CDevice)
                myDataObjectV32 = value
            End Set
        End Property

        Public Property AbbrAutoChange() As Info.Parameter.CAbbrAutoChange
            Get
                Return myAbbrAutoChange
            End Get
            Set(ByVal value As Info.Parameter.CAbbrAutoChange)
                myAbbrAutoChange = value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Copies the three enum values directly and gets the two object members from their own
        ''' Copy methods. A Nothing DataObjectV32 or AbbrAutoChange makes this throw.
        ''' </summary>
        Friend Function Copy() As CResult

            Dim objResult As CResult

            objResult = New CResult
            With objResult

                .Status = Me.Status
                .FileClass = Me.FileClass
                .LimitListSelect = Me.LimitListSelect
                .DataObjectV32 = Me.DataObjectV32.Copy
                .AbbrAutoChange = Me.AbbrAutoChange.Copy

            End With

            Return objResult

        End Function

        ''' <summary>
        ''' Updates this result in place from a v2 result. It sets Status, FileClass,
        ''' LimitListSelect and AbbrAutoChange. DataObjectV32 is not touched and keeps its current
        ''' value.
        ''' </summary>
        Public Sub SetV3DataObject(ByVal objResult As v2.Library.FileImportLib.Data.CResult)

            With objResult

                ' There are nine cases, matched by name. v3 ERROR_UNSUPPORTED_FILE_FORMAT has no
                ' case, so this method never produces it. A v2 status with no match leaves Status
                ' unchanged.
                Select Case .Status
                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.CANCEL
                        Me.Status = Constant.Fixed.EStatus.CANCEL

                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_EMPTY
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_EMPTY

                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_FORMAT
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_FORMAT

                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_SELECT
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_SELECT

                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_TARGET_NOTHING

                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_FILE_USE
                        Me.Status = Constant.Fixed.EStatus.ERROR_FILE_USE

                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD
                        Me.Status = Constant.Fixed.EStatus.ERROR_UNMATCH_PASSWORD

                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.NONE
                        Me.Status = Constant.Fixed.EStatus.NONE

                    Case v2.Library.FileImportLib.Constant.Fixed.EStatus.OK
                        Me.Status = Constant.Fixed.EStatus.OK

                End Select

                ' Matched by name. For example, v2 LDIF becomes v3 LDIF (4 here). With no Case
                ' Else, an unmatched v2 value keeps the previous FileClass.
                Select Case .FileClass

                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.BIN
                        Me.FileClass = Constant.Fixed.EFileClass.BIN

                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.CSV
                        Me.FileClass = Constant.Fixed.EFileClass.CSV

                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.LDIF
                        Me.FileClass = Constant.Fixed.EFileClass.LDIF

                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.NONE
                        Me.FileClass = Constant.Fixed.EFileClass.NONE

                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.STRUCTURED_TEXT
                        Me.FileClass = Constant.Fixed.EFileClass.STRUCTURED_TEXT

                    Case v2.Library.FileImportLib.Constant.Fixed.EFileClass.TEXT
                        Me.FileClass = Constant.Fixed.EFileClass.TEXT

                End Select

                ' Only the two members of ELimitListSelect are mapped. Any other v2 value leaves
                ' the current selection unchanged.
                Select Case .LimitListSelect

                    Case v2.Library.FileImportLib.Constant.Fixed.ELimitListSelect.SELECT_ROW
                        Me.LimitListSelect = Constant.Fixed.ELimitListSelect.SELECT_ROW

                    Case v2.Library.FileImportLib.Constant.Fixed.ELimitListSelect.START_ROW
                        Me.LimitListSelect = Constant.Fixed.ELimitListSelect.START_ROW

                End Select

                ' This converter takes the v2 result, not the request, and reads its
                ' AbbrAutoChange sub-object.
                Me.AbbrAutoChange.SetV3DataObject(objResult)

            End With

        End Sub

#End Region

    End Class

#End Region

End Namespace

Namespace Data.Info

#Region " Info. - アドレス帳 "

    ''' <summary>
    ''' Options for address-book imports: send-mode options plus two independent automatic-change
    ''' flags.
    ''' </summary>
    Public Class CAbbrRequestItems

#Region " Field "

        Private mySendModeOptions As New Parameter.CSendModeOptions

        Private myAutoChange As Boolean

        Private myAutoChange2 As Boolean

#End Region

#Region " Property "

        Public Property SendModeOptions() As Parameter.CSendModeOptions
            Get
                Return mySendModeOptions
            End Get
            Set(ByVal value As Parameter.CSendModeOptions)
                mySendModeOptions = value
            End Set
        End Property

        Public Property AutoChange() As Boolean
            Get
                Return myAutoChange
            End Get
            Set(ByVal value As Boolean)
                myAutoChange = value
            End Set
        End Property
        Public Property AutoChange2() As Boolean
            Get
                Return myAutoChange2
            End Get
            Set(ByVal value As Boolean)
                myAutoChange2 = value
            End Set
        End Property
#End Region

#Region " Method "
        ''' <summary>
        ''' SendModeOptions comes from its own Copy, so the copy does not share that object. The two
        ''' Boolean flags are value copies.
        ''' </summary>
        Friend Function Copy() As CAbbrRequestItems
            Dim objAbbrRequestItems As CAbbrRequestItems

            objAbbrRequestItems = New CAbbrRequestItems
            With objAbbrRequestItems

                .SendModeOptions = Me.SendModeOptions.Copy
                .AutoChange = Me.AutoChange
                .AutoChange2 = Me.AutoChange2
            End With
            Return objAbbrRequestItems
        End Function

        ''' <summary>
        ''' SendModeOptions receives the whole v2 request, like the other nested converters. The two
        ''' flags are read from the v2 request's AbbrRequestItems.
        ''' </summary>
        Friend Sub SetV3DataObject(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest)

            With objRequest.AbbrRequestItems
                Me.SendModeOptions.SetV3DataObject(objRequest)
                Me.AutoChange = .AutoChange
                Me.AutoChange2 = .AutoChange2
            End With

        End Sub

#End Region

    End Class

#End Region

#Region " Info. - 部署 "

    ''' <summary>
    ''' Options for department imports: a password flag and a list of per-item import flags.
    ''' </summary>
    Public Class CTrackRequestItems

#Region " Field "

        Private myTrackTypePassword As Boolean

        ''' <summary>
        ''' Created empty, so KeyList is never Nothing on a new instance.
        ''' </summary>
        Private myKeyList As New ArrayList

#End Region

#Region " Property "

        ''' <summary>
        ''' パスワード設定フラグ
        ''' </summary>
        ''' <value>True:パスワードあり、False:パスワードなし</value>
        ''' <returns>パスワードの設定状態</returns>
        Public Property TrackTypePassword() As Boolean
            Get
                Return myTrackTypePassword
            End Get
            Set(ByVal value As Boolean)
                myTrackTypePassword = value
            End Set
        End Property

        ''' <summary>
        ''' インポQア可能な項目の状態を表すkeyのListプロパティ
        ''' 各アイテムの状態：インポQアする場合：True、インポQアしない場合：False
        ''' </summary>
        Public Property KeyList() As ArrayList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As ArrayList)
                myKeyList = value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Writing the private field directly has the same effect as using the property, because
        ''' the property only stores the value. ArrayList.Clone is a shallow copy, so adding or
        ''' removing entries in the copy leaves the source list unchanged while the elements
        ''' themselves are shared.
        ''' </summary>
        Friend Function Copy() As CTrackRequestItems

            Dim objTrackRequestItems As CTrackRequestItems

            objTrackRequestItems = New CTrackRequestItems
            With objTrackRequestItems

                .myTrackTypePassword = Me.TrackTypePassword
                .KeyList = Me.KeyList.Clone

            End With

            Return objTrackRequestItems

        End Function

        ''' <summary>
        ''' The v2 list is cloned and cast back to ArrayList, so later additions to or removals from
        ''' the v2 list do not show up here. A Nothing v2 KeyList throws on Clone.
        ''' </summary>
        Friend Sub SetV3DataObject(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest)

            With objRequest.TrackRequestItems
                Me.myTrackTypePassword = .TrackTypePassword
                Me.KeyList = CType(.KeyList.Clone, ArrayList)
            End With

        End Sub

#End Region

    End Class

#End Region

#Region " Info. - ユーザー "

    ''' <summary>
    ''' Options for user imports: a server-authentication flag, a department-link flag and a list of
    ''' per-item import flags.
    ''' </summary>
    Public Class CUserRequestItems

#Region " Field "

        Private myAuthTypeServer As Boolean

        Private myTrackOnWith As Boolean

        Private myKeyList As New ArrayList

#End Region

#Region " Property "

        Public Property AuthTypeServer() As Boolean
            Get
                Return myAuthTypeServer
            End Get
            Set(ByVal value As Boolean)
                myAuthTypeServer = value
            End Set
        End Property

        Public Property TrackOnWith() As Boolean
            Get
                Return myTrackOnWith
            End Get
            Set(ByVal value As Boolean)
                myTrackOnWith = value
            End Set
        End Property

        Public Property KeyList() As ArrayList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As ArrayList)
                myKeyList = value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Both flags are value copies. KeyList is a shallow clone, so the copy gets its own list
        ''' that holds the same elements.
        ''' </summary>
        Friend Function Copy() As CUserRequestItems

            Dim objUserRequestItems As CUserRequestItems

            objUserRequestItems = New CUserRequestItems
            With objUserRequestItems

                .AuthTypeServer = Me.AuthTypeServer
                .TrackOnWith = Me.TrackOnWith
                .KeyList = Me.KeyList.Clone

            End With

            Return objUserRequestItems

        End Function

        ''' <summary>
        ''' Reads from the v2 request's UserRequestItems. The list is cloned so the two lists change
        ''' membership independently afterward.
        ''' </summary>
        Friend Sub SetV3DataObject(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest)

            With objRequest.UserRequestItems
                Me.AuthTypeServer = .AuthTypeServer
                Me.TrackOnWith = .TrackOnWith
                Me.KeyList = CType(.KeyList.Clone, ArrayList)
            End With

        End Sub

#End Region

    End Class

#End Region

End Namespace

Namespace Data.Info.Parameter

#Region "共通設定"

    ''' <summary>
    ''' Shared UI context for the import: the owner form, the message-box title, the help path and
    ''' two locale flags.
    ''' </summary>
    Public Class CCommonSetting

#Region " Field "

        ''' <summary>
        ''' Holds a reference to a live form, so every copy refers to the same window.
        ''' </summary>
        Private myParentForm As System.Windows.Forms.Form

        Private myMessageBoxTitle As String

        Private myHelpPath As String

        Private myIsJapan As Boolean

        Private myIsYOMIKANA As Boolean

#End Region

#Region " Property "


        Public Property ParentForm() As System.Windows.Forms.Form
            Get
                Return myParentForm
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                myParentForm = value
            End Set
        End Property

        Public Property MessageBoxTitle() As String
            Get
                Return myMessageBoxTitle
            End Get
            Set(ByVal value As String)
                myMessageBoxTitle = value
            End Set
        End Property

        Public Property HelpPath() As String
            Get
                Return myHelpPath
            End Get
            Set(ByVal value As String)
                myHelpPath = value
            End Set
        End Property

        Public Property IsJapan() As Boolean
            Get
                Return myIsJapan
            End Get
            Set(ByVal value As Boolean)
                myIsJapan = value
            End Set
        End Property

        Public Property IsYOMIKANA() As Boolean
            Get
                Return myIsYOMIKANA
            End Get
            Set(ByVal value As Boolean)
                myIsYOMIKANA = value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' Builds a new settings object with the same values. ParentForm is the same form object,
        ''' not a new one. The strings and Booleans need no deeper copy.
        ''' </summary>
        Friend Function Copy() As CCommonSetting

            Dim objCommonSetting As CCommonSetting

            objCommonSetting = New CCommonSetting
            With objCommonSetting

                .ParentForm = Me.ParentForm
                .MessageBoxTitle = Me.MessageBoxTitle
                .HelpPath = Me.HelpPath
                .IsJapan = Me.IsJapan
                .IsYOMIKANA = Me.IsYOMIKANA

            End With

            Return objCommonSetting

        End Function

        ''' <summary>
        ''' Takes the owner form, title, help path and IsJapan flag from the v2 request's
        ''' CommonSetting.
        ''' </summary>
        Friend Sub SetV3DataObject(ByVal objRequest As v2.Library.FileImportLib.Data.CRequest)

            With objRequest.CommonSetting

                Me.ParentForm = .ParentForm
                Me.MessageBoxTitle = .MessageBoxTitle
                Me.HelpPath = .HelpPath
                Me.IsJapan = .IsJapan

            End With

        End Sub

#End Region

    End Class

#End Region

#Region " アプリケーション設定 "

    ''' <summary>
    ''' Internal window state: a screen position and a page count. It has no Copy or conversion
    ''' method.
    ''' </summary>
    Friend Class CAppSetting

#Region " Field "

        ''' <summary>
        ''' Point is a value type, so the getter returns a copy. To change X or Y, assign a whole
        ''' new Point. A new instance starts at (0, 0).
        ''' </summary>
        Private myPoint As New System.Drawing.Point

        ''' <summary>
        ''' Defaults to 0 until assigned.
        ''' </summary>
        Private myFormMaxPage As Integer

#End Region

#Region " Property "

        Friend Property Point() As System.Drawing.Point
            Get
                Return myPoint
            End Get
            Set(ByVal value As System.Drawing.Point)
                myPoint = value
            End Set
        End Property

        Friend Property FormMaxPage() As Integer
            Get
                Return myFormMaxPage
            End Get
            Set(ByVal value As Integer)
                myFormMaxPage = value
            End Set
        End Property

#End Region

    End Class

#End Region

#Region " 「アドレス帳インポQア上限設Q」 "

#End Region

#Region " パラメータ - ファイルインポQアデータ "

#End Region

#Region " 「アドレス帳インポQア後自動変換条件設定」 "

    ''' <summary>
    ''' Automatic-conversion choices applied after an address-book import: five independent Boolean
    ''' flags, all False on a new instance.
    ''' </summary>
    Public Class CAbbrAutoChange

#Region " Field "

        Private myNameMaxLength As Boolean
        Private myEmailExtraction As Boolean
        Private myFaxCut As Boolean
        Private myOption1 As Boolean
        Private myOption2 As Boolean

#End Region

#Region " Property "

        Public Property NameMaxLength() As Boolean
            Get
                Return myNameMaxLength
            End Get
            Set(ByVal value As Boolean)
                myNameMaxLength = value
            End Set
        End Property


        Public Property EmailExtraction() As Boolean
            Get
                Return myEmailExtraction
            End Get
            Set(ByVal value As Boolean)
                myEmailExtraction = value
            End Set
        End Property

        Public Property FaxCut() As Boolean
            Get
                Return myFaxCut
            End Get
            Set(ByVal value As Boolean)
                myFaxCut = value
            End Set
        End Property

        Public Property Option1() As Boolean
            Get
                Return myOption1
            End Get
            Set(ByVal value As Boolean)
                myOption1 = value
            End Set
        End Property

        Public Property Option2() As Boolean
            Get
                Return myOption2
            End Get
            Set(ByVal value As Boolean)
                myOption2 = value
            End Set
        End Property

#End Region

#Region " Method "


        ''' <summary>
        ''' All five members are Booleans, so a field-by-field assignment gives a fully independent
        ''' copy.
        ''' </summary>
        Friend Function Copy() As CAbbrAutoChange

            Dim objAbbrAutoChange As CAbbrAutoChange

            objAbbrAutoChange = New CAbbrAutoChange
            With objAbbrAutoChange

                .NameMaxLength = Me.NameMaxLength
                .EmailExtraction = Me.EmailExtraction
                .FaxCut = Me.FaxCut

                .Option1 = Me.Option1
                .Option2 = Me.Option2
            End With

            Return objAbbrAutoChange

        End Function

        ''' <summary>
        ''' Unlike the request-side converters, this reads from a v2 result. It copies all five
        ''' flags from objResult.AbbrAutoChange.
        ''' </summary>
        Friend Sub SetV3DataObject(ByVal objResult As v2.Library.FileImportLib.Data.CResult)

            With objResult.AbbrAutoChange

                Me.NameMaxLength = .NameMaxLength
                Me.EmailExtraction = .EmailExtraction
                Me.FaxCut = .FaxCut
                Me.Option1 = .Option1
                Me.Option2 = .Option2
            End With

        End Sub

#End Region

    End Class

#End Region

#Region " パラメータ - CSV/テキスト区切り設定 "

    ''' <summary>
    ''' Settings for CSV and delimited-text import: header-row options, delimiter checkboxes, a
    ''' custom delimiter string and a quotation-mark index. It has no Copy or conversion method, so
    ''' it is filled and read only through its properties.
    ''' </summary>
    Friend Class CCsvTextDelimiterSetting

#Region " Field "

        Private myHeaderStartRowCheck As Boolean

        ''' <summary>
        ''' Both header-row integers default to 0. They are stored separately from the
        ''' HeaderStartRowCheck flag.
        ''' </summary>
        Private myHeaderStartRow As Integer

        Private myHeaderStartRowSetting As Integer

        Private myChkTab As Boolean

        Private myChkComma As Boolean

        Private myChkSemicolon As Boolean

        Private myChkSpace As Boolean

        Private myChkOther As Boolean

        ''' <summary>
        ''' Nothing until assigned. It is separate from the ChkTab, ChkComma, ChkSemicolon, ChkSpace
        ''' and ChkOther flags.
        ''' </summary>
        Private myDelimiter As String

        ''' <summary>
        ''' An Integer that defaults to 0 on a new instance.
        ''' </summary>
        Private myQuotationMarkIndex As Integer

#End Region

#Region " Property "

        Friend Property HeaderStartRowCheck() As Boolean
            Get
                Return myHeaderStartRowCheck
            End Get
            Set(ByVal value As Boolean)
                myHeaderStartRowCheck = value
            End Set
        End Property

        Friend Property HeaderStartRow() As Integer
            Get
                Return myHeaderStartRow
            End Get
            Set(ByVal value As Integer)
                myHeaderStartRow = value
            End Set
        End Property

        Friend Property HeaderStartRowSetting() As Integer
            Get
                Return myHeaderStartRowSetting
            End Get
            Set(ByVal value As Integer)
                myHeaderStartRowSetting = value
            End Set
        End Property

        Friend Property ChkTab() As Boolean
            Get
                Return myChkTab
            End Get
            Set(ByVal value As Boolean)
                myChkTab = value
            End Set
        End Property

        Friend Property ChkComma() As Boolean
            Get
                Return myChkComma
            End Get
            Set(ByVal value As Boolean)
                myChkComma = value
            End Set
        End Property

        Friend Property ChkSemicolon() As Boolean
            Get
                Return myChkSemicolon
            End Get
            Set(ByVal value As Boolean)
                myChkSemicolon = value
            End Set
        End Property

        Friend Property ChkSpace() As Boolean
            Get
                Return myChkSpace
            End Get
            Set(ByVal value As Boolean)
                myChkSpace = value
            End Set
        End Property

        Friend Property ChkOther() As Boolean
            Get
                Return myChkOther
            End Get
            Set(ByVal value As Boolean)
                myChkOther = value
            End Set
        End Property

        Friend Property Delimiter() As String
            Get
                Return myDelimiter
            End Get
            Set(ByVal value As String)
                myDelimiter = value
            End Set
        End Property

        Friend Property QuotationMarkIndex() As Integer
            Get
                Return myQuotationMarkIndex
            End Get
            Set(ByVal value As Integer)
                myQuotationMarkIndex = value
            End Set
        End Property

#End Region

    End Class

#End Region

End Namespace
