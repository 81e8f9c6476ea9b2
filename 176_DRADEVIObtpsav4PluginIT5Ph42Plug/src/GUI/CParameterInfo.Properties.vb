' Holds the settings and view state of a parameter-info screen and exposes it through properties
' backed by private my-prefixed fields. Nearly every getter returns its field and nearly every
' setter stores the value as given, with no copying, validation or null check. The one exception
' is the FDeviceView setter, which also caches the view's load and write buttons and then calls
' SetEnabledWriteButton(False). The properties cover the error list, message and folder strings, a
' write-only selected function and view array, the list-column layouts, admin-setting error and
' edit flags, and the run-setting display year, month and selection flag.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.MdiChild

Namespace GUI
    Partial Public Class CParameterInfo

        '　エラー一覧表示用のアイテムコレクション
        ''' <summary>
        ''' The collection is stored and returned as given. No instance is created here, so the
        ''' getter yields Nothing until a caller assigns one.
        ''' </summary>
        Public Property AdminErrorList() As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
            Get
                Return myAdminErrorList
            End Get
            Set(ByVal Value As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection)
                myAdminErrorList = Value
            End Set
        End Property

        ''' <summary>
        ''' Read-only from outside, so the title can change only by assigning myMessageBoxTitle
        ''' inside the class; callers get whatever string is stored there at the time of the call.
        ''' </summary>
        Public ReadOnly Property MessageBoxTitle() As String
            Get
                Return myMessageBoxTitle
            End Get
        End Property

        ''' <summary>
        ''' Returns the stored path exactly as held; nothing here adds a trailing separator or
        ''' checks that the folder exists, so callers that combine it with file names must handle
        ''' that themselves.
        ''' </summary>
        Public ReadOnly Property DataFolderPath() As String
            Get
                Return myDataFolderPath
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as DataFolderPath: a read-only view of myHelpFolderPath with no
        ''' normalisation or existence check.
        ''' </summary>
        Public ReadOnly Property HelpFolderPath() As String
            Get
                Return myHelpFolderPath
            End Get
        End Property

        ''' <summary>
        ''' Write-only: outside code can choose the function tree node type but cannot read it back
        ''' through this property, so only code inside the class reads mySelectedFunction.
        ''' </summary>
        Public WriteOnly Property SelectedFunction() As CIT5Ph42PluginTypes.FunctionTreeNodeType
            Set(ByVal value As CIT5Ph42PluginTypes.FunctionTreeNodeType)
                mySelectedFunction = value
            End Set
        End Property

        ''' <summary>
        ''' Write-only, and the array reference is kept as is rather than copied, so later changes
        ''' the caller makes to the array's elements are visible to this class through
        ''' myAbstractMfpView.
        ''' </summary>
        Public WriteOnly Property AbstractMfpView() As MdiChild.AbstractMfpView()
            Set(ByVal value As MdiChild.AbstractMfpView())
                myAbstractMfpView = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored view. The setter is the only setter here with side effects
        ''' beyond storing its value.
        ''' </summary>
        Public Property FDeviceView() As Main.FDeviceView
            Get
                Return myFDeviceView
            End Get
            Set(ByVal value As Main.FDeviceView)
                myFDeviceView = value
                ' Caching the two buttons reads members of value, so assigning Nothing throws at
                ' this line after myFDeviceView has already become Nothing, with the old button
                ' references left in place.
                myLoadButton = value.btnLoad_AcsD
                myWriteButton = value.btnWrite_AcsD
                ' Runs after myWriteButton has been reassigned, so the call works with the new
                ' view's write button rather than the previous one; moving it above the
                ' assignments would target the old button, or Nothing on the first assignment.
                SetEnabledWriteButton(False)
            End Set
        End Property



        ''' <summary>
        ''' The keyword is stored and returned unchanged, with no trimming or case folding, so any
        ''' matching rules belong to the code that reads myFindKeyWord.
        ''' </summary>
        Public Property FindKeyWord() As String
            Get
                Return myFindKeyWord
            End Get
            Set(ByVal Value As String)
                myFindKeyWord = Value
            End Set
        End Property

        ''' <summary>
        ''' Each column-collection property below follows this pattern: the collection reference is
        ''' stored without copying, and Nothing is accepted and returned as is. A caller that edits
        ''' the collection it gets back is therefore editing the one this class holds.
        ''' </summary>
        Public Property AddressRangeColumn() As CListView.CListColumnCollection
            Get
                Return myAddressRangeListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myAddressRangeListColumn = Value
            End Set
        End Property

        Public Property TrackListColumn() As CListView.CListColumnCollection
            Get
                Return myTrackListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myTrackListColumn = Value
            End Set
        End Property

        ''' <summary>
        ''' Backed by myServerGroupInfoColumn, which is a different field from the one behind
        ''' ServerGroupInfoListColumn, so assigning one of these two similarly named properties
        ''' leaves the other unchanged.
        ''' </summary>
        Public Property ServerGroupInfoColumn() As CListView.CListColumnCollection
            Get
                Return myServerGroupInfoColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myServerGroupInfoColumn = Value
            End Set
        End Property

        Public Property UserListColumn() As CListView.CListColumnCollection
            Get
                Return myUserListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myUserListColumn = Value
            End Set
        End Property

        Public Property AbbrListColumn() As CListView.CListColumnCollection
            Get
                Return myAbbrListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myAbbrListColumn = Value
            End Set
        End Property

        Public Property GroupAbbrListColumn() As CListView.CListColumnCollection
            Get
                Return myGroupAbbrListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myGroupAbbrListColumn = Value
            End Set
        End Property

        Public Property ProgramKeyListColumn() As CListView.CListColumnCollection
            Get
                Return myProgramKeyListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myProgramKeyListColumn = Value
            End Set
        End Property

        Public Property UserVLANListColumn() As CListView.CListColumnCollection
            Get
                Return myUserVLANListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myUserVLANListColumn = Value
            End Set
        End Property

        Public Property PrefixSuffixListColumn() As CListView.CListColumnCollection
            Get
                Return myPrefixSuffixListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myPrefixSuffixListColumn = Value
            End Set
        End Property

        Public Property SubjectListColumn() As CListView.CListColumnCollection
            Get
                Return mySubjectListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                mySubjectListColumn = Value
            End Set
        End Property

        Public Property PageNameListColumn() As CListView.CListColumnCollection
            Get
                Return myPageNameListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myPageNameListColumn = Value
            End Set
        End Property

        Public Property ProhibitionListColumn() As CListView.CListColumnCollection
            Get
                Return myProhibitionListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myProhibitionListColumn = Value
            End Set
        End Property

        Public Property ContentListColumn() As CListView.CListColumnCollection
            Get
                Return myContentListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myContentListColumn = Value
            End Set
        End Property

        Public Property BoxListColumn() As CListView.CListColumnCollection
            Get
                Return myBoxListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myBoxListColumn = Value
            End Set
        End Property

        ''' <summary>
        ''' Each device information view has its own column collection: basic, last access, status,
        ''' option, firmware version and counter make six separate fields that are set
        ''' independently.
        ''' </summary>
        Public Property DeviceBasicInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceBasicInfoColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myDeviceBasicInfoColumn = Value
            End Set
        End Property

        Public Property DeviceLastAccessInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceLastAccessInfoColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myDeviceLastAccessInfoColumn = Value
            End Set
        End Property

        Public Property DeviceStatusInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceStatusInfoColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myDeviceStatusInfoColumn = Value
            End Set
        End Property

        Public Property DeviceOptionInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceOptionInfoColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myDeviceOptionInfoColumn = Value
            End Set
        End Property

        Public Property DeviceFWVersionInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceFWVersionInfoColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myDeviceFWVersionInfoColumn = Value
            End Set
        End Property

        Public Property DeviceCounterInfoColumn() As CListView.CListColumnCollection
            Get
                Return myDeviceCounterInfoColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myDeviceCounterInfoColumn = Value
            End Set
        End Property

        ''' <summary>
        ''' The run-setting column layout is kept apart from RunSettingDispYear and
        ''' RunSettingDispMonth; setting the columns does not touch the displayed period.
        ''' </summary>
        Public Property RunSettingColumn() As CListView.CListColumnCollection
            Get
                Return myRunSettingColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myRunSettingColumn = Value
            End Set
        End Property

        Public Property DomainNameListColumn() As CListView.CListColumnCollection
            Get
                Return myDomainNameListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myDomainNameListColumn = Value
            End Set
        End Property

        ''' <summary>
        ''' The ICC and simple server-group lists each have separate group-level and server-level
        ''' column collections, so four fields back these related lists.
        ''' </summary>
        Public Property ICCServerGroupInfoListColumn() As CListView.CListColumnCollection
            Get
                Return myICCServerGroupInfoListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myICCServerGroupInfoListColumn = Value
            End Set
        End Property

        Public Property SimpleServerGroupInfoListColumn() As CListView.CListColumnCollection
            Get
                Return mySimpleServerGroupInfoListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                mySimpleServerGroupInfoListColumn = Value
            End Set
        End Property

        Public Property SimpleServerGroupServerInfoListColumn() As CListView.CListColumnCollection
            Get
                Return mySimpleServerGroupServerInfoListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                mySimpleServerGroupServerInfoListColumn = Value
            End Set
        End Property

        ''' <summary>
        ''' Backed by myServerGroupInfoListColumn, which is a different field from
        ''' myServerGroupInfoColumn behind ServerGroupInfoColumn.
        ''' </summary>
        Public Property ServerGroupInfoListColumn() As CListView.CListColumnCollection
            Get
                Return myServerGroupInfoListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myServerGroupInfoListColumn = Value
            End Set
        End Property

        Public Property ICCServerGroupServerInfoListColumn() As CListView.CListColumnCollection
            Get
                Return myICCServerGroupServerInfoListColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myICCServerGroupServerInfoListColumn = Value
            End Set
        End Property

        ''' <summary>
        ''' Plain pass-through of the finger vein column layout, with the same reference semantics
        ''' as the other column properties.
        ''' </summary>
        Public Property FingerVeinColumn() As CListView.CListColumnCollection
            Get
                Return myFingerVeinColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myFingerVeinColumn = Value
            End Set
        End Property

        ' 管理設定の設定値が変わっているかどうか

        ' 管理設定の設定値にエラーが存在するかどうか

        Public ReadOnly Property AdminSettingOnError() As Boolean
            Get
                ' Read-only: outside code can test whether the admin settings are in error, but
                ' only the class itself can change myAdminSettingOnError.
                Return myAdminSettingOnError
            End Get
        End Property

        Public ReadOnly Property AdminSettingOnEdited() As Boolean
            Get
                ' The property name contains "On", but the field it returns is
                ' myAdminSettingEdited. Like the error flag, it is read-only from outside.
                Return myAdminSettingEdited
            End Get
        End Property

        'Start 機能追加 20230209
        '画面の表示を対象外フラグ

        Public Property RunSettingDispYear() As Integer
            Get
                ' Stored without any range check, so a value such as 0 or a negative year is kept
                ' and returned unchanged.
                Return myRunSettingDispYear
            End Get
            Set(ByVal Value As Integer)
                myRunSettingDispYear = Value
            End Set
        End Property

        ''' <summary>
        ''' No range check either: a month of 13 or 0 is stored as given, so any code that builds a
        ''' date from it must validate the value first.
        ''' </summary>
        Public Property RunSettingDispMonth() As Integer
            Get
                Return myRunSettingDispMonth
            End Get
            Set(ByVal Value As Integer)
                myRunSettingDispMonth = Value
            End Set
        End Property

        ''' <summary>
        ''' A plain Boolean flag stored and returned with no side effects; setting it does not
        ''' change the year, month or column properties.
        ''' </summary>
        Public Property IsSelectSsfc() As Boolean
            Get
                Return myIsSelectSsfc
            End Get
            Set(ByVal Value As Boolean)
                myIsSelectSsfc = Value
            End Set
        End Property
        'End 機能追加 20230209

    End Class
End Namespace
