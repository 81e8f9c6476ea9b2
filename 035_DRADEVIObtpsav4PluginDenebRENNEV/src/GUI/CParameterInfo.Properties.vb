' Properties of CParameterInfo that hold the state the plugin's GUI parts share: the admin error
' list, message box title, data and help folder paths, column layouts for many list views, the
' selected function, view references, a search keyword and the run-setting display year and month.
' Every setter except FDeviceView's only stores its value in one backing field, with no validation
' and no copying. The FDeviceView setter also caches the view's load and write buttons and then
' calls SetEnabledWriteButton(False), so it has side effects. Some members here are read-only or
' write-only, so those values can be set, or read back, only by other code of the class.
Option Strict On

Namespace GUI
''' <summary>
''' プラグイン情報データクラス.
''' </summary>
Partial Public Class CParameterInfo

#Region "Field"

#Region "設定項目の記録管理"

#End Region

#End Region

#Region "Property"
    ''' <summary>
    ''' Gets or replaces the admin error item collection. The getter hands out the stored collection
    ''' object itself, so items a caller adds or removes are seen by every other reader of this
    ''' property.
    ''' </summary>
    Public Property AdminErrorList() As GUI.MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
        Get
            Return myAdminErrorList
        End Get
        Set(ByVal Value As GUI.MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection)
            myAdminErrorList = Value
        End Set
    End Property

    ''' <summary>
    ''' There is no setter, so the title can only be assigned by other code of the class. Callers
    ''' get exactly the string that code stored, which is Nothing if it was never assigned.
    ''' </summary>
    Public ReadOnly Property MessageBoxTitle() As String
        Get
            Return myMessageBoxTitle
        End Get
    End Property

    ''' <summary>
    ''' Read-only. The path string is returned exactly as stored, with no check here that the folder
    ''' exists or that the path ends with a separator.
    ''' </summary>
    Public ReadOnly Property DataFolderPath() As String
        Get
            Return myDataFolderPath
        End Get
    End Property

    ''' <summary>
    ''' Behaves like DataFolderPath: the stored string is returned unchanged, with no check here
    ''' that the folder exists.
    ''' </summary>
    Public ReadOnly Property HelpFolderPath() As String
        Get
            Return myHelpFolderPath
        End Get
    End Property

    ''' <summary>
    ''' Write-only, so code outside the class cannot read the selected function back through this
    ''' property. Only the assignment to mySelectedFunction happens here.
    ''' </summary>
    Public WriteOnly Property SelectedFunction() As CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType
        Set(ByVal Value As CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType)
            mySelectedFunction = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only. Assigning an array in VB stores the reference, not a copy, so later changes the
    ''' caller makes to the array's elements are visible through myAbstractMfpView.
    ''' </summary>
    Public WriteOnly Property AbstractMfpView() As MdiChild.AbstractMfpView()
        Set(ByVal Value As MdiChild.AbstractMfpView())
            myAbstractMfpView = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored view. The setter does more than store it: it also pulls the
    ''' load and write buttons out of the new view, then forces the write button's state.
    ''' </summary>
    Public Property FDeviceView() As Main.FDeviceView
        Get
            Return myFDeviceView
        End Get
        Set(ByVal Value As Main.FDeviceView)
            myFDeviceView = Value
            ' Value is dereferenced here, so assigning Nothing raises a NullReferenceException
            ' after myFDeviceView has already become Nothing, and the button fields keep their old
            ' values. Both buttons are cached before SetEnabledWriteButton runs, so anything that
            ' call reads from these fields already refers to the new view.
            myLoadButton = Value.btnLoad_AcsD
            myWriteButton = Value.btnWrite_AcsD
            'この段階では、mySelectedMfpに何が入っているか分からないため、キャッシュをみてセットするか決定する
            SetEnabledWriteButton(False)
        End Set
    End Property

    ''' <summary>
    ''' The keyword is stored exactly as given. It is not trimmed or case-folded, and Nothing or an
    ''' empty string is kept as is.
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
    ''' This property follows the same rule as each ...ListColumn / ...Column property after it. The
    ''' getter returns the stored column collection object itself, so edits to it are shared with
    ''' every reader. The setter replaces it without a null check, so after setting Nothing the
    ''' getter returns Nothing.
    ''' </summary>
    Public Property AddressRangeColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myAddressRangeListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myAddressRangeListColumn = Value
        End Set
    End Property

    Public Property TrackListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myTrackListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myTrackListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by myServerGroupInfoColumn. This is a separate field from
    ''' myServerGroupInfoListColumn, which backs ServerGroupInfoListColumn, so setting one property
    ''' never changes the other.
    ''' </summary>
    Public Property ServerGroupInfoColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myServerGroupInfoColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myServerGroupInfoColumn = Value
        End Set
    End Property

    Public Property UserListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myUserListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myUserListColumn = Value
        End Set
    End Property

    Public Property AbbrListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myAbbrListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myAbbrListColumn = Value
        End Set
    End Property

    Public Property GroupAbbrListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myGroupAbbrListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myGroupAbbrListColumn = Value
        End Set
    End Property

    Public Property ProgramKeyListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myProgramKeyListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myProgramKeyListColumn = Value
        End Set
    End Property

    Public Property UserVLANListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myUserVLANListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myUserVLANListColumn = Value
        End Set
    End Property

    Public Property PrefixSuffixListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myPrefixSuffixListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myPrefixSuffixListColumn = Value
        End Set
    End Property

    Public Property SubjectListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return mySubjectListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            mySubjectListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' ページリスト
    ''' </summary>
    Public Property PageNameListColumn() As MainControl.CListView.CListColumnCollection
        Get
            ' Same pattern as the other column properties: the reference passed in is stored and
            ' returned unchanged.
            Return myPageNameListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myPageNameListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' Function Prohibitionリスト
    ''' </summary>
    Public Property ProhibitionListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myProhibitionListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myProhibitionListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' コンテンツリスト
    ''' </summary>
    Public Property ContentListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myContentListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myContentListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' Box(利用アプリ)リスト
    ''' </summary>
    Public Property BoxListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myBoxListColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myBoxListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 基本情報リスト
    ''' </summary>
    Public Property DeviceBasicInfoColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myDeviceBasicInfoColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myDeviceBasicInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 最終アクセス情報リスト
    ''' </summary>
    Public Property DeviceLastAccessInfoColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myDeviceLastAccessInfoColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myDeviceLastAccessInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' ステータス情報リスト
    ''' </summary>
    Public Property DeviceStatusInfoColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myDeviceStatusInfoColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myDeviceStatusInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 搭載オプション情報リスト
    ''' </summary>
    Public Property DeviceOptionInfoColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myDeviceOptionInfoColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myDeviceOptionInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' FWバージョン情報リスト
    ''' </summary>
    Public Property DeviceFWVersionInfoColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myDeviceFWVersionInfoColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myDeviceFWVersionInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' カウンター情報リスト
    ''' </summary>
    Public Property DeviceCounterInfoColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myDeviceCounterInfoColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myDeviceCounterInfoColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 運用設定情報リスト
    ''' </summary>
    Public Property RunSettingColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myRunSettingColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myRunSettingColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores and returns the domain-name column collection reference unchanged. There is no null
    ''' check and no copy.
    ''' </summary>
    Public Property DomainNameListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myDomainNameListColumn
        End Get

        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myDomainNameListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' The ICC and simple server-group properties below each have their own backing field.
    ''' Assigning the group list never changes the matching server list, so both must be set when
    ''' both views need columns.
    ''' </summary>
    Public Property ICCServerGroupInfoListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myICCServerGroupInfoListColumn
        End Get

        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myICCServerGroupInfoListColumn = Value
        End Set
    End Property

    Public Property SimpleServerGroupInfoListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return mySimpleServerGroupInfoListColumn
        End Get

        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            mySimpleServerGroupInfoListColumn = Value
        End Set
    End Property

    Public Property SimpleServerGroupServerInfoListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return mySimpleServerGroupServerInfoListColumn
        End Get

        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            mySimpleServerGroupServerInfoListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by myServerGroupInfoListColumn, not myServerGroupInfoColumn. The two similarly named
    ''' properties hold independent collections.
    ''' </summary>
    Public Property ServerGroupInfoListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myServerGroupInfoListColumn
        End Get

        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myServerGroupInfoListColumn = Value
        End Set
    End Property


    ''' <summary>
    ''' Holds the ICC per-server column layout. It is independent of ICCServerGroupInfoListColumn,
    ''' which holds the group-level layout.
    ''' </summary>
    Public Property ICCServerGroupServerInfoListColumn() As MainControl.CListView.CListColumnCollection
        Get
            Return myICCServerGroupServerInfoListColumn
        End Get

        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myICCServerGroupServerInfoListColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' 静脈認証 Subjectリスト
    ''' </summary>
    Public Property FingerVeinColumn() As MainControl.CListView.CListColumnCollection
        Get
            ' The stored collection reference is returned as is. The setter at the next step
            ' replaces it with no check.
            Return myFingerVeinColumn
        End Get
        Set(ByVal Value As MainControl.CListView.CListColumnCollection)
            myFingerVeinColumn = Value
        End Set
    End Property
    ''' <summary>
    ''' 管理者設定のバリデート結果アクセッサー
    ''' </summary>
    Public ReadOnly Property AdminSettingOnError() As Boolean
        Get
            ' Assigning to the property name sets the return value, the same as Return. There is
            ' no setter, so this flag changes only through other code of the class.
            AdminSettingOnError = Me.myAdminSettingOnError
        End Get
    End Property

    ''' <summary>
    ''' 管理者設定のバリデートor変更アクセッサー
    ''' </summary>
    Public ReadOnly Property AdminSettingOnEdited() As Boolean
        Get
            ' Returns myAdminSettingEdited. The property name (OnEdited) and the field name
            ' differ, so search for the field name when tracing where the flag is set.
            AdminSettingOnEdited = Me.myAdminSettingEdited
        End Get
    End Property

    ''' <summary>
    ''' No range check is made: any Integer, such as 0 or -1, is stored as given and returned
    ''' unchanged.
    ''' </summary>
    Public Property RunSettingDispYear() As Integer
        Get
            RunSettingDispYear = Me.myRunSettingDispYear
        End Get

        Set(ByVal Value As Integer)
            Me.myRunSettingDispYear = Value
        End Set
    End Property

    ''' <summary>
    ''' The month is not checked against 1 to 12 or against the year here. For example, setting 13
    ''' stores 13, and the getter returns 13.
    ''' </summary>
    Public Property RunSettingDispMonth() As Integer
        Get
            RunSettingDispMonth = Me.myRunSettingDispMonth
        End Get

        Set(ByVal Value As Integer)
            Me.myRunSettingDispMonth = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain flag. Unlike the FDeviceView setter, assigning it triggers no other action.
    ''' </summary>
    Public Property IsSelectSsfc() As Boolean
        Get
            Return myIsSelectSsfc
        End Get
        Set(ByVal value As Boolean)
            myIsSelectSsfc = value
        End Set
    End Property

#End Region

End Class
End Namespace
