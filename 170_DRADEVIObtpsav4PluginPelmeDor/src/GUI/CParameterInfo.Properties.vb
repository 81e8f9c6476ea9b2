' Exposes the shared state of the parameter info object as properties over backing fields kept
' elsewhere in this partial class. Most properties are plain get/set pairs that store the value as
' given and return it unchanged, with no validation, so Nothing and out-of-range numbers pass
' straight through. The read-only members let other code read values set elsewhere in the class,
' and the write-only members accept values that cannot be read back here. The FDeviceView setter
' is the only member with side effects: it caches two buttons from the new view and then calls
' SetEnabledWriteButton. Most of the rest are column layouts, one per list view.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl

Namespace GUI
    '2012/02/06 プリンタ名称管理要件 CParameterInfoクラスのプロパティ追加 Start
    Partial Public Class CParameterInfo
#Region "アドミン設定エラー一覧データを保持"
        ''' <summary>
        ''' Holds the error items collected from the admin settings. The setter replaces the stored
        ''' collection outright and does not merge it with the previous one.
        ''' </summary>
        Public Property AdminErrorList() As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection
            Get
                Return myAdminErrorList
            End Get
            Set(ByVal value As MdiChild.AdminSetting.Common.ErrorList.CErrorItemCollection)
                myAdminErrorList = value
            End Set
        End Property
#End Region
#Region "CPelmeDor.vbより取得する変数。"

#End Region

#Region "CPelmeDor.vb"
        ''' <summary>
        ''' The title and the two folder paths have no setter here, so callers outside the class can
        ''' only read whatever the class has stored.
        ''' </summary>
        Public ReadOnly Property MessageBoxTitle() As String
            Get
                Return myMessageBoxTitle
            End Get
        End Property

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

        '選択中のツリーの項目を設定
        Public WriteOnly Property SelectedFunction() As CPelmeDorTypes.FunctionTreeNodeType
            Set(ByVal value As CPelmeDorTypes.FunctionTreeNodeType)
                ' With no getter, code outside the class cannot read the selected tree node type
                ' back through this property. Each assignment overwrites the previous selection.
                mySelectedFunction = value
            End Set
        End Property


        '======================================================================
        '　常に更新されるメンバー変数
        '======================================================================
        ''' <summary>
        ''' This is write-only: callers can hand in the view array but cannot read it back through
        ''' this property. The array is stored as given, including Nothing or an empty array.
        ''' </summary>
        Public WriteOnly Property AbstractMfpView() As MdiChild.AbstractMfpView()
            Set(ByVal value As MdiChild.AbstractMfpView())
                myAbstractMfpView = value

            End Set
        End Property

        '　FDeviceView (参照プロパティ用)
        Public Property FDeviceView() As Main.FDeviceView
            Get
                ' Returns the view last assigned, or Nothing if the setter has never run.
                Return myFDeviceView
            End Get
            Set(ByVal value As Main.FDeviceView)
                ' The value must not be Nothing. Once this line has stored it, the next line reads
                ' a member of the value, which would throw and leave the two button fields
                ' pointing at the previous view.
                myFDeviceView = value
                ' Caches the load and write buttons of the new view, so later code can reach them
                ' without going through the view. Both fields are refreshed on every assignment,
                ' so they always belong to the view assigned last.
                myLoadButton = value.btnLoad_AcsD
                myWriteButton = value.btnWrite_AcsD

                ' Runs only after both button fields are updated, so anything this call reads from
                ' them belongs to the new view. It runs with False on every assignment, including
                ' when the same view is assigned again.
                Call SetEnabledWriteButton(False)

            End Set
        End Property


#End Region

#Region "各メニューで設定される変数。"
        ''' <summary>
        ''' Holds the search keyword set by the menus. Any string, including Nothing or an empty
        ''' string, is stored without trimming or checks.
        ''' </summary>
        Public Property FindKeyWord() As String
            Get
                Return myFindKeyWord
            End Get
            Set(ByVal value As String)
                myFindKeyWord = value
            End Set
        End Property
#Region "FDevice関連"

        ''' <summary>
        ''' Each of the following ListColumn properties holds the column layout of one list view.
        ''' Every setter replaces the layout for that list only and leaves the others untouched.
        ''' </summary>
        Public Property TrackListColumn() As CListView.CListColumnCollection
            Get
                Return myTrackListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myTrackListColumn = value
            End Set
        End Property

        Public Property UserListColumn() As CListView.CListColumnCollection
            Get
                Return myUserListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myUserListColumn = value
            End Set
        End Property

        Public Property AbbrListColumn() As CListView.CListColumnCollection
            Get
                Return myAbbrListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myAbbrListColumn = value
            End Set
        End Property

        Public Property GroupAbbrListColumn() As CListView.CListColumnCollection
            Get
                Return myGroupAbbrListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myGroupAbbrListColumn = value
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
            Set(ByVal value As CListView.CListColumnCollection)
                myPrefixSuffixListColumn = value
            End Set
        End Property

        Public Property SubjectListColumn() As CListView.CListColumnCollection
            Get
                Return mySubjectListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                mySubjectListColumn = value
            End Set
        End Property

        Public Property PageNameListColumn() As CListView.CListColumnCollection
            Get
                Return myPageNameListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myPageNameListColumn = value
            End Set
        End Property

        Public Property ProhibitionListColumn() As CListView.CListColumnCollection
            Get
                Return myProhibitionListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myProhibitionListColumn = value
            End Set
        End Property

        Public Property ContentListColumn() As CListView.CListColumnCollection
            Get
                Return myContentListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myContentListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' The box list and the device information layouts below use the MainControl-qualified type
        ''' name. Otherwise they follow the same plain get/set pattern as the lists above.
        ''' </summary>
        Public Property BoxListColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myBoxListColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myBoxListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' The six Device...InfoColumn properties each hold a separate layout for one category of
        ''' device information: basic, last access, status, option, firmware version and counter.
        ''' </summary>
        Public Property DeviceBasicInfoColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceBasicInfoColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myDeviceBasicInfoColumn = value
            End Set
        End Property

        Public Property DeviceLastAccessInfoColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceLastAccessInfoColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myDeviceLastAccessInfoColumn = value
            End Set
        End Property

        Public Property DeviceStatusInfoColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceStatusInfoColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myDeviceStatusInfoColumn = value
            End Set
        End Property

        Public Property DeviceOptionInfoColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceOptionInfoColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myDeviceOptionInfoColumn = value
            End Set
        End Property

        Public Property DeviceFWVersionInfoColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceFWVersionInfoColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myDeviceFWVersionInfoColumn = value
            End Set
        End Property

        Public Property DeviceCounterInfoColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myDeviceCounterInfoColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myDeviceCounterInfoColumn = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the layout of the domain name list, stored and returned like the other column
        ''' layouts.
        ''' </summary>
        Public Property DomainNameListColumn() As CListView.CListColumnCollection
            Get
                Return myDomainNameListColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myDomainNameListColumn = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the finger vein list layout, which is also typed with the MainControl-qualified
        ''' name.
        ''' </summary>
        Public Property FingerVeinColumn() As MainControl.CListView.CListColumnCollection
            Get
                Return myFingerVeinColumn
            End Get
            Set(ByVal value As MainControl.CListView.CListColumnCollection)
                myFingerVeinColumn = value
            End Set
        End Property
#End Region
#Region " 装置状態"
        '2014/03/10 クローン要件(集約アドレス帳対応) Add Start
#Region "実行日時設定一覧のカラム設定"
        ''' <summary>
        ''' Holds the column layout of the run date and time setting list. Like the other layouts,
        ''' it is Nothing until something assigns it.
        ''' </summary>
        Public Property RunSettingColumn() As CListView.CListColumnCollection
            Get
                Return myRunSettingColumn
            End Get
            Set(ByVal value As CListView.CListColumnCollection)
                myRunSettingColumn = value
            End Set
        End Property
#End Region
        '装置への書き込みが可能であるか？
        Public ReadOnly Property AdminSettingOnError() As Boolean
            Get
                ' Read-only, so the flag can only change through code inside the class. Outside
                ' callers only read it.
                Return Me.myAdminSettingOnError
            End Get
        End Property
        '装置への書き込み一部項目のみ可能であるか？
        Public ReadOnly Property AdminSettingOnEdited() As Boolean
            Get
                ' This property is named OnEdited but reads the field myAdminSettingEdited. A
                ' search for either name finds only one of the two.
                Return Me.myAdminSettingEdited
            End Get
        End Property
        '2014/02/25 集約アドレス帳機能　設定上書き対応 ADD:Start
        ''' <summary>
        ''' The year is stored without any range check. It is 0 until something assigns it.
        ''' </summary>
        Public Property RunSettingDispYear() As Integer
            Get
                Return myRunSettingDispYear
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispYear = value
            End Set
        End Property

        ''' <summary>
        ''' The month has no range check either, so values such as 0 or 13 are stored and returned
        ''' unchanged. Any code that builds a date from the year and month must check both values
        ''' itself.
        ''' </summary>
        Public Property RunSettingDispMonth() As Integer
            Get
                Return myRunSettingDispMonth
            End Get
            Set(ByVal value As Integer)
                myRunSettingDispMonth = value
            End Set
        End Property
        '2014/11/19 L10対応 ADD:Start
        ''' <summary>
        ''' The backing field is declared with Dim, which at class level is Private. It is False
        ''' until set.
        ''' </summary>
        Public Property IsSelectSsfc() As Boolean
            Get
                Return myIsSelectSsfc
            End Get
            Set(ByVal value As Boolean)
                ' The flag keeps the last assigned value until it is assigned again. Nothing here
                ' resets it.
                myIsSelectSsfc = value
            End Set
        End Property
        '2014/11/19 L10対応 ADD:End
        '2014/02/25 集約アドレス帳機能　設定上書き対応 ADD:End
#End Region
#End Region
    End Class


End Namespace
'2012/02/06 プリンタ名称管理要件 CParameterInfoクラスのプロパティ追加 End
