' Holds one object for each of twenty-eight groups of permanent device settings, and each field
' initializer creates a default object so a new instance starts with every slot filled. The
' properties only read or replace their field, with no checks or side effects. Copy builds a new
' holder and fills each slot from the matching member's own Copy. Equals walks the same members in
' the same order and stops at the first member whose own Equals reports a difference. Both methods
' dereference every slot, so each property must hold an object whenever either method runs.
Option Strict On
Option Explicit On
Option Compare Binary


Namespace AdminSetting
    ''' <summary>
    ''' 内部設定(永続)情報のプロパティクラス
    ''' </summary>
    Public Class CDevicePermanentSetting

        ''' <summary>プリントの設定</summary>
        Private myPrintSetting As New Permanent.CPrintSetting
        ''' <summary>コピーの設定</summary>
        Private myCopySetting As New Permanent.CCopySetting
        ''' <summary>スキャンの設定</summary>
        Private myScan As New Permanent.CScan
        ''' <summary>Fax設定(永続)</summary>
        Private myFax As New Permanent.CPermanentFax
        ''' <summary>Ifax設定(永続)</summary>
        Private myIfax As New Permanent.CPermanentIfax
        ''' <summary>システム(永続)</summary>
        Private mySystemPermanentSetting As New Permanent.CSystemPermanentSetting
        ''' <summary>操作パネルの設定</summary>
        Private myPanel As New Permanent.CPanel
        ''' <summary>電源設(永続)定</summary>
        Private myPower As New Permanent.CPower
        ''' <summary>時刻設定</summary>
        Private myDateTimeSetting As New Permanent.CDateTimeSetting
        ''' <summary>警告・アラートの設定</summary>
        Private myAlert As New Permanent.CAlert
        ''' <summary>週間タイマー設定</summary>
        Private myWeeklyTimer As New Permanent.CWeeklyTimer
        ''' <summary>画質調整設定(永続)</summary>
        Private myImageAdjust As New Permanent.CPermanentImageAdjust
        ''' <summary>給紙トレイ設定</summary>
        Private myPaperFeedTray As New Permanent.CPaperFeedTray
        ''' <summary>内部紙ハンドリング設定</summary>
        Private myCommonPaperHandling As New Permanent.CCommonPaperHandling
        ''' <summary>操作レベル設定</summary>
        Private myOperationLevel As New Permanent.COperationLevel
        ''' <summary>原稿設定(永続)</summary>
        Private myScannerImageArea As New Permanent.CScannerImageArea
        ''' <summary>機密保持設定</summary>
        Private mySecurity As New Permanent.CSecurity
        ''' <summary>カウンタ</summary>
        Private myCounter As New Permanent.CCounter
        ''' <summary>管理/ユーザー設定</summary>
        Private myAdmin As New Permanent.CAdmin
        ''' <summary>TSI</summary>
        Private myTsi As New Permanent.CTsi
        ''' <summary>稼動日設定</summary>
        Private myWorkingDaySetting As New Permanent.CWorkingDaySetting
        ''' <summary>NetworkFax情報(永続)</summary>
        Private myNetworkFaxPermanentInf As New Permanent.CNetworkFaxPermanentInf
        ''' <summary>参照ライセンス設定(永続)</summary>
        Private myReferLicenceSetting As New Permanent.CReferLicenceSetting
        ''' <summary>認証・デバイス設定(永続)</summary>
        Private myAuthDeviceSetting As New Permanent.CAuthDeviceSetting
        ''' <summary>ヘッダー/フッダー情報(永続)</summary>
        Private myHeaderFooterInf As New Permanent.CHeaderFooterInf
        ''' <summary>ファイルリストスタンプ</summary>
        Private myFileListStamp As New Permanent.CFileListStamp
        ''' <summary>ボックス設定</summary>
        Private myBox As New Permanent.CBox
        ''' <summary>ユーザー登録用紙設定</summary>
        Private myCustomPaper As New Permanent.CCustomPaper

        ''' <summary>プリントの設定を取得または設定する</summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                ' Hands back whatever object the slot currently holds: the default from the field
                ' initializer until a setter replaces it.
                Return Me.myPrintSetting
            End Get
            Set(ByVal value As Permanent.CPrintSetting)
                ' Any value is stored as given, including Nothing; a Nothing left here makes Copy
                ' and Equals throw when they reach PrintSetting, which both read first.
                Me.myPrintSetting = value
            End Set
        End Property
        ''' <summary>コピーの設定を取得または設定する</summary>
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return Me.myCopySetting
            End Get
            Set(ByVal value As Permanent.CCopySetting)
                ' Replacing this object changes both what Copy duplicates and what Equals compares
                ' for the copy settings slot.
                Me.myCopySetting = value
            End Set
        End Property
        ''' <summary>スキャンの設定を取得または設定する</summary>
        Public Property Scan() As Permanent.CScan
            Get
                Return Me.myScan
            End Get
            Set(ByVal value As Permanent.CScan)
                ' The assigned object is stored as is, so a caller that still holds the value it
                ' passed in shares it with this holder.
                Me.myScan = value
            End Set
        End Property
        ''' <summary>Fax設定(永続)を取得または設定する</summary>
        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return Me.myFax
            End Get
            Set(ByVal value As Permanent.CPermanentFax)
                ' Setting a different object here is enough to make Equals return False at the Fax
                ' branch if that object's Equals disagrees with the other holder's.
                Me.myFax = value
            End Set
        End Property
        ''' <summary>Ifax設定(永続)を取得または設定する</summary>
        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return Me.myIfax
            End Get
            Set(ByVal value As Permanent.CPermanentIfax)
                ' As with every setter in this class, nothing is validated; callers must pass an
                ' object because Copy and Equals call members on it.
                Me.myIfax = value
            End Set
        End Property
        ''' <summary>システム(永続)を取得または設定する</summary>
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return Me.mySystemPermanentSetting
            End Get
            Set(ByVal value As Permanent.CSystemPermanentSetting)
                ' Stores the system group object unchanged; Copy later asks this object for its
                ' own duplicate rather than copying the reference.
                Me.mySystemPermanentSetting = value
            End Set
        End Property
        ''' <summary>操作パネルの設定を取得または設定する</summary>
        Public Property Panel() As Permanent.CPanel
            Get
                Return Me.myPanel
            End Get
            Set(ByVal value As Permanent.CPanel)
                ' No event or notification follows a change; code that needs to detect edits has
                ' to compare against an earlier Copy with Equals.
                Me.myPanel = value
            End Set
        End Property
        ''' <summary>電源設(永続)定を取得または設定する</summary>
        Public Property Power() As Permanent.CPower
            Get
                Return Me.myPower
            End Get
            Set(ByVal value As Permanent.CPower)
                ' Assigning Nothing here leaves Copy and Equals to fail at the Power step, after
                ' the seven slots before it have already been handled.
                Me.myPower = value
            End Set
        End Property
        ''' <summary>時刻設定を取得または設定する</summary>
        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return Me.myDateTimeSetting
            End Get
            Set(ByVal value As Permanent.CDateTimeSetting)
                ' The time setting slot takes the value directly; no conversion or range check
                ' happens at this level.
                Me.myDateTimeSetting = value
            End Set
        End Property
        ''' <summary>警告・アラートの設定を取得または設定する</summary>
        Public Property Alert() As Permanent.CAlert
            Get
                Return Me.myAlert
            End Get
            Set(ByVal value As Permanent.CAlert)
                ' Any caller that replaced this object also changes the result of the Alert
                ' comparison in Equals.
                Me.myAlert = value
            End Set
        End Property
        ''' <summary>週間タイマー設定を取得または設定する</summary>
        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return Me.myWeeklyTimer
            End Get
            Set(ByVal value As Permanent.CWeeklyTimer)
                ' Stored as is; the weekly timer group is duplicated and compared only through its
                ' own Copy and Equals.
                Me.myWeeklyTimer = value
            End Set
        End Property
        ''' <summary>画質調整設定(永続)を取得または設定する</summary>
        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return Me.myImageAdjust
            End Get
            Set(ByVal value As Permanent.CPermanentImageAdjust)
                ' The image adjustment slot is replaced wholesale; there is no merge with the
                ' previous object.
                Me.myImageAdjust = value
            End Set
        End Property
        ''' <summary>給紙トレイ設定を取得または設定する</summary>
        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return Me.myPaperFeedTray
            End Get
            Set(ByVal value As Permanent.CPaperFeedTray)
                ' Must stay non-Nothing for Copy and Equals, which reach this slot thirteenth.
                Me.myPaperFeedTray = value
            End Set
        End Property
        ''' <summary>内部紙ハンドリング設定を取得または設定する</summary>
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return Me.myCommonPaperHandling
            End Get
            Set(ByVal value As Permanent.CCommonPaperHandling)
                ' Stored without validation, like every other slot in this class.
                Me.myCommonPaperHandling = value
            End Set
        End Property
        ''' <summary>操作レベル設定を取得または設定する</summary>
        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return Me.myOperationLevel
            End Get
            Set(ByVal value As Permanent.COperationLevel)
                ' The operation level object replaces the old one with no check on its contents.
                Me.myOperationLevel = value
            End Set
        End Property
        ''' <summary>原稿設定(永続)を取得または設定する</summary>
        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return Me.myScannerImageArea
            End Get
            Set(ByVal value As Permanent.CScannerImageArea)
                ' The scanner image area slot is compared fifteenth in Equals, after
                ' OperationLevel and before Security.
                Me.myScannerImageArea = value
            End Set
        End Property
        ''' <summary>機密保持設定を取得または設定する</summary>
        Public Property Security() As Permanent.CSecurity
            Get
                Return Me.mySecurity
            End Get
            Set(ByVal value As Permanent.CSecurity)
                ' Replacing the security object changes what both Copy and Equals see for this
                ' group from then on.
                Me.mySecurity = value
            End Set
        End Property
        ''' <summary>カウンタを取得または設定する</summary>
        Public Property Counter() As Permanent.CCounter
            Get
                Return Me.myCounter
            End Get
            Set(ByVal value As Permanent.CCounter)
                ' The counter group is handled like the other slots: Copy asks it for a duplicate
                ' and Equals asks it for a comparison.
                Me.myCounter = value
            End Set
        End Property
        ''' <summary>管理/ユーザー設定を取得または設定する</summary>
        Public Property Admin() As Permanent.CAdmin
            Get
                Return Me.myAdmin
            End Get
            Set(ByVal value As Permanent.CAdmin)
                ' No checks are made; a Nothing here fails Copy and Equals at the Admin step.
                Me.myAdmin = value
            End Set
        End Property
        ''' <summary>TSIを取得または設定する</summary>
        Public Property Tsi() As Permanent.CTsi
            Get
                Return Me.myTsi
            End Get
            Set(ByVal value As Permanent.CTsi)
                ' Stored as is; this holder does not interpret the object's contents.
                Me.myTsi = value
            End Set
        End Property
        ''' <summary>稼動日設定を取得または設定する</summary>
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return Me.myWorkingDaySetting
            End Get
            Set(ByVal value As Permanent.CWorkingDaySetting)
                ' The working day object is replaced directly; later Copy calls duplicate the new
                ' object, not the old one.
                Me.myWorkingDaySetting = value
            End Set
        End Property
        ''' <summary>NetworkFax情報(永続)を取得または設定する</summary>
        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return Me.myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As Permanent.CNetworkFaxPermanentInf)
                ' Stored unchanged, and compared twenty-second in Equals.
                Me.myNetworkFaxPermanentInf = value
            End Set
        End Property
        ''' <summary>参照ライセンス設定(永続)を取得または設定する</summary>
        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return Me.myReferLicenceSetting
            End Get
            Set(ByVal value As Permanent.CReferLicenceSetting)
                ' The licence setting slot follows the same rule as the others: it must hold an
                ' object when Copy or Equals runs.
                Me.myReferLicenceSetting = value
            End Set
        End Property
        ''' <summary>認証・デバイス設定(永続)を取得または設定する</summary>
        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return Me.myAuthDeviceSetting
            End Get
            Set(ByVal value As Permanent.CAuthDeviceSetting)
                ' Replacing this object changes the AuthDeviceSetting comparison in Equals.
                Me.myAuthDeviceSetting = value
            End Set
        End Property
        ''' <summary>ヘッダー/フッダー情報(永続)を取得または設定する</summary>
        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return Me.myHeaderFooterInf
            End Get
            Set(ByVal value As Permanent.CHeaderFooterInf)
                ' The header and footer slot is stored as given, with no validation.
                Me.myHeaderFooterInf = value
            End Set
        End Property
        ''' <summary>ファイルリストスタンプを取得または設定する</summary>
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return Me.myFileListStamp
            End Get
            Set(ByVal value As Permanent.CFileListStamp)
                ' Stored as is; Copy and Equals reach this slot after HeaderFooterInf.
                Me.myFileListStamp = value
            End Set
        End Property
        ''' <summary>ボックス設定を取得または設定する</summary>
        Public Property Box() As Permanent.CBox
            Get
                Return Me.myBox
            End Get
            Set(ByVal value As Permanent.CBox)
                ' The box settings object is replaced wholesale when this setter runs.
                Me.myBox = value
            End Set
        End Property
        ''' <summary>ユーザー登録用紙設定を取得または設定する</summary>
        Public Property CustomPaper() As Permanent.CCustomPaper
            Get
                Return Me.myCustomPaper
            End Get
            Set(ByVal value As Permanent.CCustomPaper)
                ' CustomPaper is the last slot that Copy fills and that Equals compares, so a
                ' Nothing here fails only after all other groups succeed.
                Me.myCustomPaper = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製メソッド
        ''' </summary>
        ''' <returns>複製内容</returns>
        Public Function Copy() As CDevicePermanentSetting
            ' Constructing the holder runs every field initializer, so each slot briefly holds a
            ' default object that the assignments below then replace.
            Dim newObj As New CDevicePermanentSetting

            With newObj
                ' Each slot receives its member's own Copy result, so how deep the duplicate goes
                ' is decided by each member type rather than by this method.
                .PrintSetting = Me.PrintSetting.Copy
                .CopySetting = Me.CopySetting.Copy
                .Scan = Me.Scan.Copy
                .Fax = Me.Fax.Copy
                .Ifax = Me.Ifax.Copy
                .SystemPermanentSetting = Me.SystemPermanentSetting.Copy
                .Panel = Me.Panel.Copy
                .Power = Me.Power.Copy
                .DateTimeSetting = Me.DateTimeSetting.Copy
                .Alert = Me.Alert.Copy
                .WeeklyTimer = Me.WeeklyTimer.Copy
                .ImageAdjust = Me.ImageAdjust.Copy
                .PaperFeedTray = Me.PaperFeedTray.Copy
                .CommonPaperHandling = Me.CommonPaperHandling.Copy
                .OperationLevel = Me.OperationLevel.Copy
                .ScannerImageArea = Me.ScannerImageArea.Copy
                .Security = Me.Security.Copy
                .Counter = Me.Counter.Copy
                .Admin = Me.Admin.Copy
                .Tsi = Me.Tsi.Copy
                .WorkingDaySetting = Me.WorkingDaySetting.Copy
                .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy
                .ReferLicenceSetting = Me.ReferLicenceSetting.Copy
                .AuthDeviceSetting = Me.AuthDeviceSetting.Copy
                .HeaderFooterInf = Me.HeaderFooterInf.Copy
                .FileListStamp = Me.FileListStamp.Copy
                .Box = Me.Box.Copy
                ' Adding a settings group means adding a line here as well; otherwise the
                ' duplicate keeps the default object for that group instead of the source's
                ' values.
                .CustomPaper = Me.CustomPaper.Copy
            End With

            ' The result shares no slot objects with this instance unless a member's own Copy
            ' hands back itself.
            Return newObj
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>比較結果[True:一致、False:不一致]</returns>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' objInfo must not be Nothing, because the first comparison already reads its
            ' PrintSetting.
            Dim Info As CDevicePermanentSetting = objInfo

            ' Checks run top to bottom and the first mismatch returns at once; for example, if
            ' only Scan differs, PrintSetting and CopySetting are compared, Scan fails, and the
            ' remaining 25 members are never examined.
            If Me.PrintSetting.Equals(Info.PrintSetting) = False Then
                Return False
            ElseIf Me.CopySetting.Equals(Info.CopySetting) = False Then
                Return False
            ElseIf Me.Scan.Equals(Info.Scan) = False Then
                Return False
            ElseIf Me.Fax.Equals(Info.Fax) = False Then
                Return False
            ElseIf Me.Ifax.Equals(Info.Ifax) = False Then
                Return False
            ElseIf Me.SystemPermanentSetting.Equals(Info.SystemPermanentSetting) = False Then
                Return False
            ElseIf Me.Panel.Equals(Info.Panel) = False Then
                Return False
            ElseIf Me.Power.Equals(Info.Power) = False Then
                Return False
            ElseIf Me.DateTimeSetting.Equals(Info.DateTimeSetting) = False Then
                Return False
            ElseIf Me.Alert.Equals(Info.Alert) = False Then
                Return False
            ElseIf Me.WeeklyTimer.Equals(Info.WeeklyTimer) = False Then
                Return False
            ElseIf Me.ImageAdjust.Equals(Info.ImageAdjust) = False Then
                Return False
            ElseIf Me.PaperFeedTray.Equals(Info.PaperFeedTray) = False Then
                Return False
            ElseIf Me.CommonPaperHandling.Equals(Info.CommonPaperHandling) = False Then
                Return False
            ElseIf Me.OperationLevel.Equals(Info.OperationLevel) = False Then
                Return False
            ElseIf Me.ScannerImageArea.Equals(Info.ScannerImageArea) = False Then
                Return False
            ElseIf Me.Security.Equals(Info.Security) = False Then
                Return False
            ElseIf Me.Counter.Equals(Info.Counter) = False Then
                Return False
            ElseIf Me.Admin.Equals(Info.Admin) = False Then
                Return False
            ElseIf Me.Tsi.Equals(Info.Tsi) = False Then
                Return False
            ElseIf Me.WorkingDaySetting.Equals(Info.WorkingDaySetting) = False Then
                Return False
            ElseIf Me.NetworkFaxPermanentInf.Equals(Info.NetworkFaxPermanentInf) = False Then
                Return False
            ElseIf Me.ReferLicenceSetting.Equals(Info.ReferLicenceSetting) = False Then
                Return False
            ElseIf Me.AuthDeviceSetting.Equals(Info.AuthDeviceSetting) = False Then
                Return False
            ElseIf Me.HeaderFooterInf.Equals(Info.HeaderFooterInf) = False Then
                Return False
            ElseIf Me.FileListStamp.Equals(Info.FileListStamp) = False Then
                Return False
            ElseIf Me.Box.Equals(Info.Box) = False Then
                Return False
            ElseIf Me.CustomPaper.Equals(Info.CustomPaper) = False Then
                ' Any settings group missing from this chain would be ignored, so two holders
                ' differing only in that group would still compare equal.
                Return False
            End If

            ' Only the local copy of the reference is cleared; the object passed in and the
            ' caller's variable are left unchanged.
            Info = Nothing
            ' Reached only when all 28 member comparisons have reported a match.
            Return True

        End Function

    End Class


End Namespace
