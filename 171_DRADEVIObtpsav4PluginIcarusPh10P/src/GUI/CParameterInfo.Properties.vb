' Exposes CParameterInfo's state to other screens through property accessors. Nearly every getter
' returns its backing field, and nearly every setter stores the incoming value with no validation.
' The FDeviceView setter is the one exception: it also captures the view's load and write buttons
' and disables writing. Paths, the message box title and the admin error flags are read-only here,
' so they change only inside the class. SelectedFunction and AbstractMfpView are write-only, so
' callers can push them in but cannot read them back.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.CIcarusPh10PluginTypes
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.MdiChild.AdminSetting.Common.ErrorList
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl.CListView

Namespace GUI
Partial Public Class CParameterInfo

    ''' <summary>
    ''' The error collection is replaced as a whole on each set, and Nothing is accepted and
    ''' returned unchanged by later gets.
    ''' </summary>
    Public Property AdminErrorList() As CErrorItemCollection
        Get
            Return myAdminErrorList
        End Get
        Set(ByVal Errors As CErrorItemCollection)
            myAdminErrorList = Errors
        End Set
    End Property

    ''' <summary>
    ''' With no setter, this value can be assigned only by code inside CParameterInfo.
    ''' </summary>
    Public ReadOnly Property MessageBoxTitle() As String
        Get
            Return myMessageBoxTitle
        End Get
    End Property

    ''' <summary>
    ''' Read-only like the title, so callers cannot redirect the data folder through this property.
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
    ''' Write-only: the chosen function node type goes into mySelectedFunction, which only code
    ''' inside the class can read.
    ''' </summary>
    Public WriteOnly Property SelectedFunction() As CIcarusPh10PluginTypes.FunctionTreeNodeType
        Set(ByVal type As FunctionTreeNodeType)
            mySelectedFunction = type
        End Set
    End Property

    ''' <summary>
    ''' The array is stored as given, with no check for Nothing or an empty array.
    ''' </summary>
    Public WriteOnly Property AbstractMfpView() As GUI.MdiChild.AbstractMfpView()
        Set(ByVal value() As GUI.MdiChild.AbstractMfpView)
            myAbstractMfpView = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a view also rebinds the load and write buttons and resets the write button's
    ''' state, so setting this property is more than a field store.
    ''' </summary>
    Public Property FDeviceView() As GUI.Main.FDeviceView
        Get
            Return myFDeviceView
        End Get
        Set(ByVal value As GUI.Main.FDeviceView)
            myFDeviceView = value
            ' The buttons are captured right after the view is stored. If the value is Nothing,
            ' reading btnLoad_AcsD raises a NullReferenceException after myFDeviceView has already
            ' been overwritten, leaving the old buttons cached.
            myLoadButton = value.btnLoad_AcsD
            myWriteButton = value.btnWrite_AcsD

            ' Every assignment leaves writing disabled, even when the same view is assigned again,
            ' so a fresh view cannot be written to until the write button is enabled again.
            Me.SetEnabledWriteButton(False)
        End Set
    End Property

    ''' <summary>
    ''' The keyword is stored as is, so an empty string or Nothing is kept and returned unchanged.
    ''' </summary>
    Public Property FindKeyWord() As String
        Get
            Return myFindKeyWord
        End Get
        Set(ByVal value As String)
            myFindKeyWord = value
        End Set
    End Property

    ''' <summary>Track リストサイズ(FS136)</summary>
    Public Property TrackListColumn() As CListColumnCollection
        Get
            ' Each list-column property in this group returns and stores its collection directly,
            ' with no defaulting; a property never assigned returns whatever its field was
            ' initialised to.
            Return Me.myTrackListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myTrackListColumn = value
        End Set
    End Property

    ''' <summary>主体リストサイズ(FS136)</summary>
    Public Property UserListColumn() As CListColumnCollection
        Get
            Return Me.myUserListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myUserListColumn = value
        End Set
    End Property

    ''' <summary>宛先短縮リストサイズ(FS136)</summary>
    Public Property AbbrListColumn() As CListColumnCollection
        Get
            Return Me.myAbbrListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myAbbrListColumn = value
        End Set
    End Property

    ''' <summary>グループ宛先短縮リストサイズ(FS136)</summary>
    Public Property GroupAbbrListColumn() As CListColumnCollection
        Get
            Return Me.myGroupAbbrListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myGroupAbbrListColumn = value
        End Set
    End Property

    ''' <summary>プログラム宛先リストサイズ(FS136)</summary>
    Public Property ProgramKeyListColumn() As CListColumnCollection
        Get
            Return Me.myProgramKeyListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myProgramKeyListColumn = value
        End Set
    End Property

    ''' <summary>プリスク・ポストスクリプト(FS136)</summary>
    Public Property PrefixSuffixListColumn() As CListColumnCollection
        Get
            Return Me.myPrefixSuffixListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myPrefixSuffixListColumn = value
        End Set
    End Property

    ''' <summary>件名リストサイズ(FS136)</summary>
    Public Property SubjectListColumn() As CListColumnCollection
        Get
            Return Me.mySubjectListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.mySubjectListColumn = value
        End Set
    End Property

    ''' <summary>PageName リストサイズ(C40566)</summary>
    Public Property PageNameListColumn() As CListColumnCollection
        Get
            Return Me.myPageNameListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myPageNameListColumn = value
        End Set
    End Property

    ''' <summary>禁止宛先リサイズ(FS136)</summary>
    Public Property ProhibitionListColumn() As CListColumnCollection
        Get
            Return Me.myProhibitionListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myProhibitionListColumn = value
        End Set
    End Property

    ''' <summary>本文リストサイズ(FS136)</summary>
    Public Property ContentListColumn() As CListColumnCollection
        Get
            Return Me.myContentListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myContentListColumn = value
        End Set
    End Property

    ''' <summary>Boxリサイズ(FS136)</summary>
    Public Property BoxListColumn() As CListColumnCollection
        Get
            Return Me.myBoxListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myBoxListColumn = value
        End Set
    End Property

    ''' <summary>
    ''' The device-information column properties below follow the same plain get/set pattern as the
    ''' list-column properties above.
    ''' </summary>
    Public Property DeviceBasicInfoColumn() As CListColumnCollection
        Get
            Return Me.myDeviceBasicInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myDeviceBasicInfoColumn = value
        End Set
    End Property

    Public Property DeviceLastAccessInfoColumn() As CListColumnCollection
        Get
            Return Me.myDeviceLastAccessInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myDeviceLastAccessInfoColumn = value
        End Set
    End Property

    Public Property DeviceStatusInfoColumn() As CListColumnCollection
        Get
            Return Me.myDeviceStatusInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myDeviceStatusInfoColumn = value
        End Set
    End Property

    Public Property DeviceOptionInfoColumn() As CListColumnCollection
        Get
            Return Me.myDeviceOptionInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myDeviceOptionInfoColumn = value
        End Set
    End Property

    Public Property DeviceFWVersionInfoColumn() As CListColumnCollection
        Get
            Return Me.myDeviceFWVersionInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myDeviceFWVersionInfoColumn = value
        End Set
    End Property

    Public Property DeviceCounterInfoColumn() As CListColumnCollection
        Get
            Return Me.myDeviceCounterInfoColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myDeviceCounterInfoColumn = value
        End Set
    End Property

    ''' <summary>
    ''' The run-setting columns are stored separately from the device-information columns, so
    ''' changing one layout does not affect the other.
    ''' </summary>
    Public Property RunSettingColumn() As CListColumnCollection
        Get
            Return Me.myRunSettingColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myRunSettingColumn = value
        End Set
    End Property

    Public Property DomainNameListColumn() As CListColumnCollection
        Get
            Return Me.myDomainNameListColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myDomainNameListColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned directly like the other column collections, with no check on the value.
    ''' </summary>
    Public Property FingerVeinColumn() As CListColumnCollection
        Get
            Return Me.myFingerVeinColumn
        End Get
        Set(ByVal value As CListColumnCollection)
            Me.myFingerVeinColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only flag that callers can test before acting on admin settings; only code inside the
    ''' class can set it.
    ''' </summary>
    Public ReadOnly Property AdminSettingOnError() As Boolean
        Get
            Return myAdminSettingOnError
        End Get
    End Property

    ''' <summary>
    ''' The property is named OnEdited but returns the field myAdminSettingEdited. As with the error
    ''' flag, callers cannot change it.
    ''' </summary>
    Public ReadOnly Property AdminSettingOnEdited() As Boolean
        Get
            Return myAdminSettingEdited
        End Get
    End Property

    ''' <summary>
    ''' Year and month are held as two independent integers with no range check, so a month of 0 or
    ''' 13 is stored here unchanged.
    ''' </summary>
    Public Property RunSettingDispYear() As Integer
        Get
            Return Me.myRunSettingDispYear
        End Get
        Set(value As Integer)
            Me.myRunSettingDispYear = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the month does not touch the year, so callers must update both when the displayed
    ''' period moves across a year boundary.
    ''' </summary>
    Public Property RunSettingDispMonth() As Integer
        Get
            Return Me.myRunSettingDispMonth
        End Get
        Set(value As Integer)
            Me.myRunSettingDispMonth = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike most setters here, this one assigns the field without the Me qualifier, but it
    ''' behaves the same: the value is stored unchanged.
    ''' </summary>
    Public Property IsSelectSsfc() As Boolean
        Get
            Return Me.myIsSelectSsfc
        End Get
        Set(value As Boolean)
            myIsSelectSsfc = value
        End Set
    End Property

End Class
End Namespace
