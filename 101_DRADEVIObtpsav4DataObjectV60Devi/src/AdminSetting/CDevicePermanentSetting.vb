' Holds a device's permanent admin settings as twenty-nine sub-setting objects, one per area such
' as printing, copying, scanning, fax, power, security, counters and boxes. Each sub-setting lives
' in a private field that is created when the instance is built and is exposed through a plain
' get/set property. Copy builds a new instance and fills every property with the matching
' sub-setting's own Copy result. Equals walks the same list in the same order and hands each pair
' to the sub-setting's Equals. Both methods read every property of this instance, so any property
' set to Nothing stops them with a NullReferenceException when they reach it.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent
Namespace AdminSetting
	''' <summary>デバイス固定情報クラス</summary>
    Public Class CDevicePermanentSetting
        ''' <summary>印刷設定</summary>
        Private myPrintSetting As New CPrintSetting
        ''' <summary>印刷設定</summary>
        Public Property PrintSetting() As CPrintSetting
            Get
                ' The field is created at its declaration, so this getter never returns Nothing
                ' unless a caller has assigned Nothing through the setter.
                Return myPrintSetting
            End Get
            Set(ByVal Value As CPrintSetting)
                ' Stores the value without any check, and the other twenty-eight setters do the
                ' same; Nothing is accepted here but makes Copy and Equals fail when they reach
                ' this setting.
                myPrintSetting = Value
            End Set
        End Property

        ''' <summary>コピー設定</summary>
        Private myCopySetting As New CCopySetting
        ''' <summary>コピー設定</summary>
        Public Property CopySetting() As CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal Value As CCopySetting)
                myCopySetting = Value
            End Set
        End Property

        ''' <summary>スキャン設定</summary>
        Private myScan As New CScan
        ''' <summary>スキャン設定</summary>
        Public Property Scan() As CScan
            Get
                Return myScan
            End Get
            Set(ByVal Value As CScan)
                myScan = Value
            End Set
        End Property

        ''' <summary>FAX設定</summary>
        Private myFax As New CPermanentFax
        ''' <summary>FAX設定</summary>
        Public Property Fax() As CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal Value As CPermanentFax)
                myFax = Value
            End Set
        End Property

        ''' <summary>i-FAX設定</summary>
        Private myIfax As New CPermanentIfax
        ''' <summary>i-FAX設定</summary>
        Public Property Ifax() As CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal Value As CPermanentIfax)
                myIfax = Value
            End Set
        End Property

        ''' <summary>ユーティリティー設定</summary>
        Private mySystemPermanentSetting As New CSystemPermanentSetting
        ''' <summary>ユーティリティー設定</summary>
        Public Property SystemPermanentSetting() As CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal Value As CSystemPermanentSetting)
                mySystemPermanentSetting = Value
            End Set
        End Property

        ''' <summary>パネル設定</summary>
        Private myPanel As New CPanel
        ''' <summary>パネル設定</summary>
        Public Property Panel() As CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal Value As CPanel)
                myPanel = Value
            End Set
        End Property

        ''' <summary>省電力設定</summary>
        Private myPower As New CPower
        ''' <summary>省電力設定</summary>
        Public Property Power() As CPower
            Get
                Return myPower
            End Get
            Set(ByVal Value As CPower)
                myPower = Value
            End Set
        End Property

        ''' <summary>日付/時間設定</summary>
        Private myDateTimeSetting As New CDateTimeSetting
        ''' <summary>日付/時間設定</summary>
        Public Property DateTimeSetting() As CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal Value As CDateTimeSetting)
                myDateTimeSetting = Value
            End Set
        End Property

        ''' <summary>アラート設定</summary>
        Private myAlert As New CAlert
        ''' <summary>アラート設定</summary>
        Public Property Alert() As CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal Value As CAlert)
                myAlert = Value
            End Set
        End Property

        ''' <summary>週間タイマー設定</summary>
        Private myWeeklyTimer As New CWeeklyTimer
        ''' <summary>週間タイマー設定</summary>
        Public Property WeeklyTimer() As CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal Value As CWeeklyTimer)
                myWeeklyTimer = Value
            End Set
        End Property

        ''' <summary>装置内調整設定</summary>
        Private myImageAdjust As New CPermanentImageAdjust
        ''' <summary>装置内調整設定</summary>
        Public Property ImageAdjust() As CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal Value As CPermanentImageAdjust)
                myImageAdjust = Value
            End Set
        End Property

        ''' <summary>給紙・排紙設定</summary>
        Private myPaperFeedTray As New CPaperFeedTray
        ''' <summary>給紙・排紙設定</summary>
        Public Property PaperFeedTray() As CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal Value As CPaperFeedTray)
                myPaperFeedTray = Value
            End Set
        End Property

        ''' <summary>紙種毎設定</summary>
        Private myCommonPaperHandling As New CCommonPaperHandling
        ''' <summary>紙種毎設定</summary>
        Public Property CommonPaperHandling() As CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal Value As CCommonPaperHandling)
                myCommonPaperHandling = Value
            End Set
        End Property

        ''' <summary>機能衝突時の動作設定</summary>
        Private myOperationLevel As New COperationLevel
        ''' <summary>機能衝突時の動作設定</summary>
        Public Property OperationLevel() As COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal Value As COperationLevel)
                myOperationLevel = Value
            End Set
        End Property

        ''' <summary>読込み可能領域設定</summary>
        Private myScannerImageArea As New CScannerImageArea
        ''' <summary>読込み可能領域設定</summary>
        Public Property ScannerImageArea() As CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal Value As CScannerImageArea)
                myScannerImageArea = Value
            End Set
        End Property

        ''' <summary>セキュリティー設定</summary>
        Private mySecurity As New CSecurity
        ''' <summary>セキュリティー設定</summary>
        Public Property Security() As CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal Value As CSecurity)
                mySecurity = Value
            End Set
        End Property

        ''' <summary>集計機能設定</summary>
        Private myCounter As New CCounter
        ''' <summary>集計機能設定</summary>
        Public Property Counter() As CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal Value As CCounter)
                myCounter = Value
            End Set
        End Property

        ''' <summary>管理者情報設定</summary>
        Private myAdmin As New CAdmin
        ''' <summary>管理者情報設定</summary>
        Public Property Admin() As CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal Value As CAdmin)
                myAdmin = Value
            End Set
        End Property

        ''' <summary>TSI情報設定</summary>
        Private myTsi As New CTsi
        ''' <summary>TSI情報設定</summary>
        Public Property Tsi() As CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal Value As CTsi)
                myTsi = Value
            End Set
        End Property

        ''' <summary>連続カレンダー設定</summary>
        Private myWorkingDaySetting As New CWorkingDaySetting
        ''' <summary>連続カレンダー設定</summary>
        Public Property WorkingDaySetting() As CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal Value As CWorkingDaySetting)
                myWorkingDaySetting = Value
            End Set
        End Property

        ''' <summary>FAX受信数設定</summary>
        Private myNetworkFaxPermanentInf As New CNetworkFaxPermanentInf
        ''' <summary>FAX受信数設定</summary>
        Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal Value As CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = Value
            End Set
        End Property

        ''' <summary>他社LICENCE設定</summary>
        Private myReferLicenceSetting As New CReferLicenceSetting
        ''' <summary>他社LICENCE設定</summary>
        Public Property ReferLicenceSetting() As CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal Value As CReferLicenceSetting)
                myReferLicenceSetting = Value
            End Set
        End Property

        ''' <summary>利用者認証機能設定</summary>
        Private myAuthDeviceSetting As New CAuthDeviceSetting
        ''' <summary>利用者認証機能設定</summary>
        Public Property AuthDeviceSetting() As CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal Value As CAuthDeviceSetting)
                myAuthDeviceSetting = Value
            End Set
        End Property

        ''' <summary>ヘッダー・フッダー機能</summary>
        Private myHeaderFooterInf As New CHeaderFooterInf
        ''' <summary>ヘッダー・フッダー機能</summary>
        Public Property HeaderFooterInf() As CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal Value As CHeaderFooterInf)
                myHeaderFooterInf = Value
            End Set
        End Property

        ''' <summary>ファイルリスト画面への日付・時刻の搭載設定</summary>
        Private myFileListStamp As New CFileListStamp
        ''' <summary>ファイルリスト画面への日付・時刻の搭載設定</summary>
        Public Property FileListStamp() As CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal Value As CFileListStamp)
                myFileListStamp = Value
            End Set
        End Property

        ''' <summary>Box機能</summary>
        Private myBox As New CBox
        ''' <summary>Box機能</summary>
        Public Property Box() As CBox
            Get
                Return myBox
            End Get
            Set(ByVal Value As CBox)
                myBox = Value
            End Set
        End Property

        ''' <summary>CustomPaper機能</summary>
        Private myCustomPaper As New CCustomPaper
        ''' <summary>CustomPaper機能</summary>
        Public Property CustomPaper() As CCustomPaper
            Get
                Return myCustomPaper
            End Get
            Set(ByVal Value As CCustomPaper)
                myCustomPaper = Value
            End Set
        End Property

        ''' <summary>ユビキタス印刷設定</summary>
        Private myUbiquitousPrintSetting As New CUbiquitousPrintSetting
        ''' <summary>ユビキタス印刷設定</summary>
        Public Property UbiquitousPrintSetting() As CUbiquitousPrintSetting
            Get
                Return myUbiquitousPrintSetting
            End Get
            Set(ByVal Value As CUbiquitousPrintSetting)
                myUbiquitousPrintSetting = Value
            End Set
        End Property

        ''' <summary>コピーする</summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The new instance starts with freshly constructed defaults for every setting, and
            ' each one is replaced below, so none of those defaults reaches the result.
            Dim objInfo As New CDevicePermanentSetting

            ' Inside the With block a leading dot names the new object and an unqualified name
            ' reads this instance, so each line copies from this object into the new one.
            With objInfo
                ' How much of a sub-setting is duplicated depends on that type's own Copy; this
                ' method only assigns whatever that Copy returns.
                .PrintSetting = PrintSetting.Copy
                .CopySetting = CopySetting.Copy
                .Scan = Scan.Copy
                .Fax = Fax.Copy
                .Ifax = Ifax.Copy
                .SystemPermanentSetting = SystemPermanentSetting.Copy
                .Panel = Panel.Copy
                .Power = Power.Copy
                .DateTimeSetting = DateTimeSetting.Copy
                .Alert = Alert.Copy
                .WeeklyTimer = WeeklyTimer.Copy
                .ImageAdjust = ImageAdjust.Copy
                .PaperFeedTray = PaperFeedTray.Copy
                .CommonPaperHandling = CommonPaperHandling.Copy
                .OperationLevel = OperationLevel.Copy
                .ScannerImageArea = ScannerImageArea.Copy
                .Security = Security.Copy
                .Counter = Counter.Copy
                .Admin = Admin.Copy
                .Tsi = Tsi.Copy
                .WorkingDaySetting = WorkingDaySetting.Copy
                .NetworkFaxPermanentInf = NetworkFaxPermanentInf.Copy
                .ReferLicenceSetting = ReferLicenceSetting.Copy
                .AuthDeviceSetting = AuthDeviceSetting.Copy
                .HeaderFooterInf = HeaderFooterInf.Copy
                .FileListStamp = FileListStamp.Copy
                ' Me.Box names this instance's Box explicitly, since .Box inside the block would
                ' read the new object's own default Box instead of the source.
                .Box = Me.Box.Copy
                .CustomPaper = CustomPaper.Copy
                ' This is the last of the twenty-nine assignments; a setting added to the class
                ' must also be added here, or copies keep a freshly constructed default for it.
                .UbiquitousPrintSetting = UbiquitousPrintSetting.Copy
            End With

            ' The caller gets a separate top-level object whose properties hold the sub-setting
            ' copies made above.
            Return objInfo
        End Function

        ''' <summary>比較する</summary>
        ''' <param name="objInfo">設定項目</param>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' Every check below reads a property of objInfo, so passing Nothing throws on the
            ' first one instead of returning False.
            With objInfo
                ' Checks run in the same order as Copy and return False at the first sub-setting
                ' that differs; for example, a mismatch in Scan returns after three comparisons,
                ' and the remaining twenty-six are never examined.
                If PrintSetting.Equals(.PrintSetting) = False Then Return False
                If CopySetting.Equals(.CopySetting) = False Then Return False
                If Scan.Equals(.Scan) = False Then Return False
                If Fax.Equals(.Fax) = False Then Return False
                If Ifax.Equals(.Ifax) = False Then Return False
                If SystemPermanentSetting.Equals(.SystemPermanentSetting) = False Then Return False
                If Panel.Equals(.Panel) = False Then Return False
                If Power.Equals(.Power) = False Then Return False
                If DateTimeSetting.Equals(.DateTimeSetting) = False Then Return False
                If Alert.Equals(.Alert) = False Then Return False
                If WeeklyTimer.Equals(.WeeklyTimer) = False Then Return False
                If ImageAdjust.Equals(.ImageAdjust) = False Then Return False
                If PaperFeedTray.Equals(.PaperFeedTray) = False Then Return False
                If CommonPaperHandling.Equals(.CommonPaperHandling) = False Then Return False
                If OperationLevel.Equals(.OperationLevel) = False Then Return False
                If ScannerImageArea.Equals(.ScannerImageArea) = False Then Return False
                ' How strict each step is depends on that sub-setting's own Equals; a Nothing on
                ' the argument's side is passed through to it unchanged.
                If Security.Equals(.Security) = False Then Return False
                If Counter.Equals(.Counter) = False Then Return False
                If Admin.Equals(.Admin) = False Then Return False
                If Tsi.Equals(.Tsi) = False Then Return False
                If WorkingDaySetting.Equals(.WorkingDaySetting) = False Then Return False
                If NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) = False Then Return False
                If ReferLicenceSetting.Equals(.ReferLicenceSetting) = False Then Return False
                If AuthDeviceSetting.Equals(.AuthDeviceSetting) = False Then Return False
                If HeaderFooterInf.Equals(.HeaderFooterInf) = False Then Return False
                If FileListStamp.Equals(.FileListStamp) = False Then Return False
                ' Me.Box is this instance's Box and .Box is the argument's Box, the same form Copy
                ' uses.
                If Me.Box.Equals(.Box) = False Then Return False
                If CustomPaper.Equals(.CustomPaper) = False Then Return False
                ' This is the last check; a setting left out of this list is ignored, so two
                ' objects that differ only in that setting still compare equal.
                If UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) = False Then Return False
            End With
            ' Reached only when all twenty-nine sub-settings report equal.
            Return True
        End Function

    End Class
End Namespace
