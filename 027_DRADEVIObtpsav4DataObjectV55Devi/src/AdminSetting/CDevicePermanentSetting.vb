' Bundles the device's permanent administrative settings as 29 section objects, each held in a
' private field and exposed through a read/write property. Every field is created with New, so a
' freshly built instance holds an instance in every section. Copy builds a new instance and fills
' each section with the result of that section's own Copy. Equals walks the same sections in the
' same order, delegates to each section's Equals and stops at the first mismatch. The property
' list, Copy and Equals must stay in step, so a new section needs a field, a property, a Copy line
' and an Equals line.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent

Namespace AdminSetting
    ''' <summary>
    ''' CDevicePermanentSettingのクラス定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDevicePermanentSetting
        ''' <summary>
        ''' PrintSetting 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myPrintSetting As New CPrintSetting
        ''' <summary>
        ''' PrintSetting の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>PrintSetting の設定情報</returns>
        ''' <remarks></remarks>
        Public Property PrintSetting() As CPrintSetting
            Get
                ' The getter hands back the stored field directly, with no Copy call. Code that
                ' needs a snapshot that later edits cannot change should take Copy of the whole
                ' setting instead. Every getter in this class follows the same pattern.
                Return myPrintSetting
            End Get
            Set(ByVal value As CPrintSetting)
                ' The setter stores whatever it is given, with no check for Nothing. Copy and
                ' Equals call methods on every section without a guard, so they rely on each
                ' section still holding an instance. The field initializers guarantee that only
                ' until a setter replaces the instance. Every setter in this class behaves the
                ' same way.
                myPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' CopySetting 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myCopySetting As New CCopySetting
        ''' <summary>
        ''' CopySetting の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>CopySetting の設定情報</returns>
        ''' <remarks></remarks>
        Public Property CopySetting() As CCopySetting
            Get
                ' CopySetting is an ordinary section like the others. It is separate from this
                ' class's Copy method, which clones this section second in its list by calling
                ' CopySetting.Copy.
                Return myCopySetting
            End Get
            Set(ByVal value As CCopySetting)
                myCopySetting = value
            End Set
        End Property

        ''' <summary>
        ''' Scan 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myScan As New CScan
        ''' <summary>
        ''' Scan の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Scan の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Scan() As CScan
            Get
                ' Scan is the third section in both Copy and Equals. The worked example in Equals
                ' shows how a mismatch here ends the comparison early.
                Return myScan
            End Get
            Set(ByVal value As CScan)
                myScan = value
            End Set
        End Property


        ''' <summary>
        ''' Fax 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myFax As New CPermanentFax
        ''' <summary>
        ''' Fax の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Fax の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Fax() As CPermanentFax
            Get
                ' The property is named Fax, but its type is CPermanentFax, taken from the
                ' imported Permanent namespace. Ifax and ImageAdjust below follow the same naming,
                ' with the types CPermanentIfax and CPermanentImageAdjust.
                Return myFax
            End Get
            Set(ByVal value As CPermanentFax)
                myFax = value
            End Set
        End Property

        ''' <summary>
        ''' Ifax 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myIfax As New CPermanentIfax
        ''' <summary>
        ''' Ifax の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Ifax の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Ifax() As CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As CPermanentIfax)
                myIfax = value
            End Set
        End Property


        ''' <summary>
        ''' SystemPermanentSetting 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private mySystemPermanentSetting As New CSystemPermanentSetting
        ''' <summary>
        ''' SystemPermanentSetting の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>SystemPermanentSetting の設定情報</returns>
        ''' <remarks></remarks>
        Public Property SystemPermanentSetting() As CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As CSystemPermanentSetting)
                ' SystemPermanentSetting is sixth in Copy and Equals. A difference here makes
                ' Equals return False before the remaining 23 sections, Panel onward, are
                ' compared.
                mySystemPermanentSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Panel 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myPanel As New CPanel
        ''' <summary>
        ''' Panel の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Panel の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Panel() As CPanel
            Get
                ' Panel is seventh. When Panel differs, Equals stops before Power, so a caller
                ' that gets False cannot tell whether any later section also differs.
                Return myPanel
            End Get
            Set(ByVal value As CPanel)
                myPanel = value
            End Set
        End Property


        ''' <summary>
        ''' Power 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myPower As New CPower
        ''' <summary>
        ''' Power の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Power の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Power() As CPower
            Get
                ' Power is eighth in the order of the property declarations. Copy and Equals list
                ' their sections explicitly, so moving a property declaration does not reorder
                ' those two methods.
                Return myPower
            End Get
            Set(ByVal value As CPower)
                myPower = value
            End Set
        End Property


        ''' <summary>
        ''' DateTimeSetting 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myDateTimeSetting As New CDateTimeSetting
        ''' <summary>
        ''' DateTimeSetting の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>DateTimeSetting の設定情報</returns>
        ''' <remarks></remarks>
        Public Property DateTimeSetting() As CDateTimeSetting
            Get
                ' Replacing DateTimeSetting through this setter takes effect at once for Copy. The
                ' next Copy duplicates the newly assigned instance, not the one created by the
                ' field initializer.
                Return myDateTimeSetting
            End Get
            Set(ByVal value As CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Alert 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myAlert As New CAlert
        ''' <summary>
        ''' Alert の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Alert の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Alert() As CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As CAlert)
                myAlert = value
            End Set
        End Property


        ''' <summary>
        ''' WeeklyTimer 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myWeeklyTimer As New CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimer の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>WeeklyTimer の設定情報</returns>
        ''' <remarks></remarks>
        Public Property WeeklyTimer() As CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As CWeeklyTimer)
                myWeeklyTimer = value
            End Set
        End Property

        ''' <summary>
        ''' ImageAdjust 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myImageAdjust As New CPermanentImageAdjust
        ''' <summary>
        ''' ImageAdjust の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>ImageAdjust の設定情報</returns>
        ''' <remarks></remarks>
        Public Property ImageAdjust() As CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property

        ''' <summary>
        ''' PaperFeedTray 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myPaperFeedTray As New CPaperFeedTray
        ''' <summary>
        ''' PaperFeedTray の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>PaperFeedTray の設定情報</returns>
        ''' <remarks></remarks>
        Public Property PaperFeedTray() As CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As CPaperFeedTray)
                myPaperFeedTray = value
            End Set
        End Property

        ''' <summary>
        ''' CommonPaperHandling 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myCommonPaperHandling As New CCommonPaperHandling
        ''' <summary>
        ''' CommonPaperHandling の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>CommonPaperHandling の設定情報</returns>
        ''' <remarks></remarks>
        Public Property CommonPaperHandling() As CCommonPaperHandling
            Get
                ' CommonPaperHandling is fourteenth. It sits between PaperFeedTray and
                ' OperationLevel in all three lists: the declarations, Copy and Equals.
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property


        ''' <summary>
        ''' OperationLevel 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myOperationLevel As New COperationLevel
        ''' <summary>
        ''' OperationLevel の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>OperationLevel の設定情報</returns>
        ''' <remarks></remarks>
        Public Property OperationLevel() As COperationLevel
            Get
                ' A freshly constructed CDevicePermanentSetting holds a new COperationLevel here
                ' from the field initializer, as it does for every section. Reading this property
                ' on a new object therefore never yields Nothing.
                Return myOperationLevel
            End Get
            Set(ByVal value As COperationLevel)
                myOperationLevel = value
            End Set
        End Property


        ''' <summary>
        ''' ScannerImageArea 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myScannerImageArea As New CScannerImageArea
        ''' <summary>
        ''' ScannerImageArea の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>ScannerImageArea の設定情報</returns>
        ''' <remarks></remarks>
        Public Property ScannerImageArea() As CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property

        ''' <summary>
        ''' Security 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private mySecurity As New CSecurity
        ''' <summary>
        ''' Security の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Security の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Security() As CSecurity
            Get
                ' Security is compared seventeenth. Equals reports only True or False and not
                ' which section differed, so callers that need to know the differing section must
                ' compare the sections themselves.
                Return mySecurity
            End Get
            Set(ByVal value As CSecurity)
                mySecurity = value
            End Set
        End Property

        ''' <summary>
        ''' Counter 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myCounter As New CCounter
        ''' <summary>
        ''' Counter の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Counter の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Counter() As CCounter
            Get
                ' Counter is treated like every other section: Copy duplicates it and Equals
                ' compares it. Two settings whose Counter contents differ therefore compare as
                ' unequal, even when every other section matches.
                Return myCounter
            End Get
            Set(ByVal value As CCounter)
                myCounter = value
            End Set
        End Property

        ''' <summary>
        ''' Admin 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myAdmin As New CAdmin
        ''' <summary>
        ''' Admin の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Admin の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Admin() As CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As CAdmin)
                myAdmin = value
            End Set
        End Property


        ''' <summary>
        ''' Tsi 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myTsi As New CTsi
        ''' <summary>
        ''' Tsi の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Tsi の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Tsi() As CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As CTsi)
                myTsi = value
            End Set
        End Property

        ''' <summary>
        ''' WorkingDaySetting 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myWorkingDaySetting As New CWorkingDaySetting
        ''' <summary>
        ''' WorkingDaySetting の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>WorkingDaySetting の設定情報</returns>
        ''' <remarks></remarks>
        Public Property WorkingDaySetting() As CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property


        ''' <summary>
        ''' NetworkFaxPermanentInf 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myNetworkFaxPermanentInf As New CNetworkFaxPermanentInf
        ''' <summary>
        ''' NetworkFaxPermanentInf の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>NetworkFaxPermanentInf の設定情報</returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property

        ''' <summary>
        ''' ReferLicenceSetting 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myReferLicenceSetting As New CReferLicenceSetting
        ''' <summary>
        ''' ReferLicenceSetting の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>ReferLicenceSetting の設定情報</returns>
        ''' <remarks></remarks>
        Public Property ReferLicenceSetting() As CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property


        ''' <summary>
        ''' AuthDeviceSetting 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthDeviceSetting As New CAuthDeviceSetting
        ''' <summary>
        ''' AuthDeviceSetting の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>AuthDeviceSetting の設定情報</returns>
        ''' <remarks></remarks>
        Public Property AuthDeviceSetting() As CAuthDeviceSetting
            Get
                ' AuthDeviceSetting is twenty-fourth. Equals reaches it only after all 23 sections
                ' before it have matched.
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property

        ''' <summary>
        ''' HeaderFooterInf 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myHeaderFooterInf As New CHeaderFooterInf
        ''' <summary>
        ''' HeaderFooterInf の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>HeaderFooterInf の設定情報</returns>
        ''' <remarks></remarks>
        Public Property HeaderFooterInf() As CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property

        ''' <summary>
        ''' FileListStamp 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myFileListStamp As New CFileListStamp
        ''' <summary>
        ''' FileListStamp の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>FileListStamp の設定情報</returns>
        ''' <remarks></remarks>
        Public Property FileListStamp() As CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As CFileListStamp)
                myFileListStamp = value
            End Set
        End Property


        ''' <summary>
        ''' BOX 情報を保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myBox As New CBox
        ''' <summary>
        ''' BOX の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Box() As CBox
            Get
                ' Box is 27th in both Copy and Equals, and only CustomPaper and
                ' UbiquitousPrintSetting come after it.
                Return myBox
            End Get
            Set(ByVal value As CBox)
                myBox = value
            End Set
        End Property
        ''' <summary>
        ''' CustomPaper 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myCustomPaper As New CCustomPaper
        ''' <summary>
        ''' CustomPaper の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>CustomPaper の設定情報</returns>
        ''' <remarks></remarks>
        Public Property CustomPaper() As CCustomPaper
            Get
                ' CustomPaper is the second-to-last section, 28th in both Copy and Equals.
                Return myCustomPaper
            End Get
            Set(ByVal value As CCustomPaper)
                myCustomPaper = value
            End Set
        End Property

        ''' <summary>
        ''' UbiquitousPrintSetting 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myUbiquitousPrintSetting As New CUbiquitousPrintSetting
        ''' <summary>
        ''' UbiquitousPrintSetting の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>UbiquitousPrintSetting の設定情報</returns>
        ''' <remarks></remarks>
        Public Property UbiquitousPrintSetting() As CUbiquitousPrintSetting
            Get
                Return myUbiquitousPrintSetting
            End Get
            Set(ByVal value As CUbiquitousPrintSetting)
                ' UbiquitousPrintSetting is the last section that both methods handle. A section
                ' added after it needs a matching line at the end of Copy and another just before
                ' the final Return True in Equals. Without them, copies would carry a default
                ' instance for that section and comparisons would ignore it.
                myUbiquitousPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevicePermanentSetting
            ' The new object's field initializers first build default sections. Each assignment
            ' below replaces one of them with a copy of this object's matching section, so a
            ' section left out of this list would come back as a fresh default rather than this
            ' object's value.
            Dim objCopy As New CDevicePermanentSetting
            With objCopy
                ' Each assignment takes the result of the section's own Copy, so that section
                ' class decides how deep the duplication goes. The 29 lines follow the same order
                ' as the property declarations and as Equals.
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
                .CustomPaper = Me.CustomPaper.Copy
                ' This is the last of the 29 assignments. When a section is added to the class,
                ' its Copy line belongs here with the others.
                .UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy
            End With
            ' The object is fully built before it is returned. If any section's Copy throws, the
            ' exception propagates and no partly filled copy reaches the caller.
            Return objCopy
        End Function


        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:一致　False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean

            ' objInfo must not be Nothing. The first check reads .PrintSetting through the With
            ' block, so a Nothing argument raises NullReferenceException there instead of
            ' returning False.
            With objInfo
                ' Each check calls this object's section Equals with the other object's matching
                ' section and returns False at the first difference. For example, if PrintSetting
                ' and CopySetting match but Scan differs, the third check returns False and the
                ' remaining 26 sections are never compared.
                If Not Me.PrintSetting.Equals(.PrintSetting) Then Return False
                If Not Me.CopySetting.Equals(.CopySetting) Then Return False
                If Not Me.Scan.Equals(.Scan) Then Return False
                If Not Me.Fax.Equals(.Fax) Then Return False
                If Not Me.Ifax.Equals(.Ifax) Then Return False
                If Not Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) Then Return False
                If Not Me.Panel.Equals(.Panel) Then Return False
                If Not Me.Power.Equals(.Power) Then Return False
                If Not Me.DateTimeSetting.Equals(.DateTimeSetting) Then Return False
                If Not Me.Alert.Equals(.Alert) Then Return False
                If Not Me.WeeklyTimer.Equals(.WeeklyTimer) Then Return False
                If Not Me.ImageAdjust.Equals(.ImageAdjust) Then Return False
                If Not Me.PaperFeedTray.Equals(.PaperFeedTray) Then Return False
                If Not Me.CommonPaperHandling.Equals(.CommonPaperHandling) Then Return False
                If Not Me.OperationLevel.Equals(.OperationLevel) Then Return False
                If Not Me.ScannerImageArea.Equals(.ScannerImageArea) Then Return False
                If Not Me.Security.Equals(.Security) Then Return False
                If Not Me.Counter.Equals(.Counter) Then Return False
                If Not Me.Admin.Equals(.Admin) Then Return False
                If Not Me.Tsi.Equals(.Tsi) Then Return False
                If Not Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then Return False
                If Not Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then Return False
                If Not Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) Then Return False
                If Not Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) Then Return False
                If Not Me.HeaderFooterInf.Equals(.HeaderFooterInf) Then Return False
                If Not Me.FileListStamp.Equals(.FileListStamp) Then Return False
                If Not Me.Box.Equals(.Box) Then Return False
                If Not Me.CustomPaper.Equals(.CustomPaper) Then Return False
                ' This is the last of the 29 checks, kept in the same order as Copy so the two
                ' lists can be compared line by line when a section is added.
                If Not Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) Then Return False

                ' Equals reaches this point only when all 29 section comparisons have returned
                ' True. The result therefore depends entirely on how each section class defines
                ' its own Equals.
                Return True
            End With
        End Function

    End Class
End Namespace
