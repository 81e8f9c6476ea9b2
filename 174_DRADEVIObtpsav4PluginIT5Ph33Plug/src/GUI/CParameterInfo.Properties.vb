' Exposes the parameter-info class's state as properties, most of them plain wrappers that read or
' write one backing field with no validation or side effect. Column layouts for the many list
' views are held as CListColumnCollection references, so callers get and replace the very
' collection objects stored here. Some values can only be pushed in (the selected function and the
' view array), and some can only be read (the title, the folder paths and the admin-setting
' flags), so only the class itself changes those. Only the FDeviceView setter does more than store
' its value: it also captures the view's load and write buttons and calls
' SetEnabledWriteButton(False).
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl

Namespace GUI
    Partial Public Class CParameterInfo

#Region "Declare variables"

        'Store the selected function


        Public Property AdminErrorList() As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
            Set(value As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection)
                ' The collection reference is stored as given, with no copy and no check for
                ' Nothing, so changes made later through either reference are shared.
                myAdminErrorList = value
            End Set
            Get
                Return myAdminErrorList
            End Get
        End Property

#End Region

#Region "Propeties"

        ''' <summary>
        ''' Read-only to callers, so the title returned is whatever the class itself last stored in
        ''' the field.
        ''' </summary>
        Public ReadOnly Property MessageBoxTitle() As String
            Get
                Return myMessageBoxTitle
            End Get
        End Property

        ''' <summary>
        ''' Like the help path below, this path has no setter, so only the class itself can change
        ''' it.
        ''' </summary>
        Public ReadOnly Property DataFolderPath() As String
            Get
                Return myDataFolderPath
            End Get
        End Property

        Public ReadOnly Property HelpFolderPath() As String
            Get
                Return myHelpFolderPath
            End Get
        End Property

        ''' <summary>
        ''' Write-only: callers can set the chosen function tree node but cannot read it back
        ''' through this property.
        ''' </summary>
        Public WriteOnly Property SelectedFunction() As CIT5Ph33PluginTypes.FunctionTreeNodeType
            Set(ByVal value As CIT5Ph33PluginTypes.FunctionTreeNodeType)
                mySelectedFunction = value
            End Set
        End Property

        Public WriteOnly Property AbstractMfpView() As MdiChild.AbstractMfpView()
            Set(ByVal Value() As MdiChild.AbstractMfpView)
                ' The array reference itself is kept, not a copy, so replacing elements in the
                ' caller's array later is also seen through this field.
                myAbstractMfpView = Value
            End Set
        End Property

        Public Property FDeviceView() As Main.fDeviceView
            Get
                Return myFDeviceView
            End Get
            Set(ByVal value As Main.fDeviceView)
                ' Value must not be Nothing: reading btnLoad_AcsD from Nothing throws
                ' NullReferenceException, and by then the view field has already been replaced,
                ' leaving the old button references paired with no view.
                myFDeviceView = value
                myLoadButton = value.btnLoad_AcsD
                myWriteButton = value.btnWrite_AcsD
                ' Runs only after both button fields are set, so SetEnabledWriteButton(False) sees
                ' the newly bound write button; every time a view is attached this call is made
                ' again.
                SetEnabledWriteButton(False)
            End Set
        End Property

        Public Property FindKeyWord() As String
            Set(ByVal value As String)
                ' Stored as given, including Nothing or an empty string; no trimming or case
                ' change happens here.
                myFindKeyWord = value
            End Set
            Get
                Return myFindKeyWord
            End Get
        End Property

        ''' <summary>
        ''' Each column property hands out and accepts the stored collection reference, so editing
        ''' the returned collection changes the layout held here without calling the setter.
        ''' </summary>
        Public Property AddressRangeColumn() As CListView.CListColumnCollection
            Get
                Return myAddressRangeListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myAddressRangeListColumn = value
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
            Set(ByVal value As CListView.CListColumnCollection)
                myProgramKeyListColumn = value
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
        ''' Like the list columns above, each device information column set has its own field, so
        ''' assigning one never affects the others.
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
        ''' Same pattern as the other column properties: assigning Nothing is accepted and later
        ''' getters then return Nothing.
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

        Public Property FingerVeinColumn() As CListView.CListColumnCollection
            Get
                Return myFingerVeinColumn
            End Get
            Set(ByVal Value As CListView.CListColumnCollection)
                myFingerVeinColumn = Value
            End Set
        End Property

        ''' <summary>
        ''' Both admin-setting flags are read-only here; they change only when the class itself
        ''' updates their backing fields.
        ''' </summary>
        Public ReadOnly Property AdminSettingOnError() As Boolean
            Get
                Return myAdminSettingOnError
            End Get
        End Property

        Public ReadOnly Property AdminSettingOnEdited() As Boolean
            Get
                ' Reads the myAdminSettingEdited field, whose name differs from the property name.
                Return myAdminSettingEdited
            End Get
        End Property

        ''' <summary>
        ''' No range check: any Integer, including zero or a negative number, is stored as the
        ''' display year; the month property below is equally unchecked, so a value of 13 is kept as
        ''' is.
        ''' </summary>
        Public Property RunSettingDispYear() As Integer
            Get
                Return myRunSettingDispYear
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispYear = value
            End Set
        End Property

        Public Property RunSettingDispMonth() As Integer
            Get
                Return myRunSettingDispMonth
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispMonth = value
            End Set
        End Property

        ''' <summary>
        ''' Plain flag: setting it only stores the Boolean and triggers no other work from this
        ''' property.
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
