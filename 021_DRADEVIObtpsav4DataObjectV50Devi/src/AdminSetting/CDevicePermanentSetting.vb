' Holds a device's permanent administrative settings in one container object, with each settings
' area kept in its own child object behind a read/write property. A second container groups the
' interface settings (Parallel, USB, IEEE1394, Ethernet, TokenRing, Wireless) in the same way.
' Every field is created by its initializer, so a newly constructed instance already has a default
' child for every area, and the empty constructors have nothing left to do. Copy builds a new
' container and fills each property with that child's own Copy result. Equals walks the same
' properties in the same order and asks each child to compare itself with its counterpart. The
' property list, Copy and Equals are three parallel lists: a new area must be added to all three,
' or copies keep the default child and comparisons ignore that area.
#Region " Option Statements "

Option Explicit On 
Option Strict On

#End Region

#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent

#End Region

Namespace AdminSetting

    ''' <summary>ユーザ設定情報</summary>
    Public Class CDevicePermanentSetting

#Region " Constructor "

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

#End Region

#Region " Private Variables "

        ''' <summary>Print Setting</summary>
        Private myPrintSetting As New CPrintSetting()

        ''' <summary>Copy Setting</summary>
        Private myCopySetting As New CCopySetting()

        ''' <summary>Scan Setting</summary>
        Private myScan As New CScan()

        ''' <summary>Fax Setting</summary>
        Private myFax As New CPermanentFax()

        ''' <summary>Ifax Setting</summary>
        Private myIfax As New CPermanentIfax()

        ''' <summary>System Page Flag</summary>
        Private mySystemPermanentSetting As New CSystemPermanentSetting()

        ''' <summary>Panel Page Flag</summary>
        Private myPanel As New CPanel()

        ''' <summary>Power Page Flag</summary>
        Private myPower As New CPower()

        ''' <summary>Date Time Setting Flag</summary>
        Private myDateTimeSetting As New CDateTimeSetting()

        ''' <summary>Alert Flag</summary>
        Private myAlert As New CAlert()

        ''' <summary>Weekly Timer</summary>
        Private myWeeklyTimer As New CWeeklyTimer()

        ''' <summary>Image Adjust Settings</summary>
        Private myImageAdjust As New CPermanentImageAdjust()

        ''' <summary>Paper Feed Tray Flag</summary>
        Private myPaperFeedTray As New CPaperFeedTray()

        ''' <summary>Common Paper Handling Flag</summary>
        Private myCommonPaperHandling As New CCommonPaperHandling()

        ''' <summary>Operation Level Flag</summary>
        Private myOperationLevel As New COperationLevel()

        ''' <summary>Scanner Image Area Flag</summary>
        Private myScannerImageArea As New CScannerImageArea()

        ''' <summary>Security Flag</summary>
        Private mySecurity As New CSecurity()

        ''' <summary>Counter Flag</summary>
        Private myCounter As New CCounter()

        ''' <summary>Admin Flag</summary>
        Private myAdmin As New CAdmin()

        '''<summary>Tsi Flag(ColorGear Library)</summary>
        Private myTsi As New CTsi()

        ''' <summary>Working Day Setting Flag</summary>
        Private myWorkingDaySetting As New CWorkingDaySetting()

        ''' <summary>Ifax Setting Flag</summary>
        Private myNetworkFaxPermanentInf As New CNetworkFaxPermanentInf()

        ''' <summary>ReferLicence Flag</summary>
        Private myReferLicenceSetting As New CReferLicenceSetting()

        '''<summary>Authentication Device Flag</summary>
        Private myAuthDeviceSetting As New CAuthDeviceSetting()
        ''' <summary>Header Footer Settings</summary>
        Private myHeaderFooterInf As New CHeaderFooterInf()
        ''' <summary>FileListSatamp Settings</summary>
        Private myFileListStamp As New CFileListStamp()

        ''' <summary>BoxSetting Flag</summary>
        Private myBox As New CBox()

        ''' <summary>CustomPaper Flag</summary>
        Private myCustomPaper As New CCustomPaper()

#End Region

#Region " Public Property "

        ''' <summary>Print Setting Flag</summary>
        Public Property PrintSetting() As CPrintSetting
            Get
                ' Returns the stored field as it is; no copy is made here, since taking an
                ' independent snapshot is left to the Copy method.
                Return myPrintSetting
            End Get
            Set(ByVal Value As CPrintSetting)
                ' Stores the given value without copying or checking it, so Nothing is accepted
                ' here and would later make Copy and Equals fail with a NullReferenceException
                ' when they call into this property.
                myPrintSetting = Value
            End Set
        End Property

        ''' <summary>Copy Setting Flag</summary>
        Public Property CopySetting() As CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal Value As CCopySetting)
                myCopySetting = Value
            End Set
        End Property

        ''' <summary>Scan Setting Flag</summary>
        Public Property Scan() As CScan
            Get
                Return myScan
            End Get
            Set(ByVal Value As CScan)
                myScan = Value
            End Set
        End Property

        ''' <summary>FaxSetting Flag</summary>
        Public Property Fax() As CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal Value As CPermanentFax)
                myFax = Value
            End Set
        End Property

        ''' <summary> IfaxSection</summary>
        Public Property Ifax() As CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal Value As CPermanentIfax)
                myIfax = Value
            End Set
        End Property

        ''' <summary>System Page Flag</summary>
        Public Property SystemPermanentSetting() As CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal Value As CSystemPermanentSetting)
                mySystemPermanentSetting = Value
            End Set
        End Property

        ''' <summary>Panel Page Flag</summary>
        Public Property Panel() As CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal Value As CPanel)
                myPanel = Value
            End Set
        End Property

        ''' <summary>Power Page Flag</summary>
        Public Property Power() As CPower
            Get
                Return myPower
            End Get
            Set(ByVal Value As CPower)
                myPower = Value
            End Set
        End Property

        ''' <summary>Date Time Setting Page Flag</summary>
        Public Property DateTimeSetting() As CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal Value As CDateTimeSetting)
                myDateTimeSetting = Value
            End Set
        End Property

        ''' <summary>Alert Page Flag</summary>
        Public Property Alert() As CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal Value As CAlert)
                myAlert = Value
            End Set
        End Property

        ''' <summary>WeeklyTimer Page Flag</summary>
        Public Property WeeklyTimer() As CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal Value As CWeeklyTimer)
                myWeeklyTimer = Value
            End Set
        End Property

        ''' <summary>Image Adjust Settings</summary>
        Public Property ImageAdjust() As CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal Value As CPermanentImageAdjust)
                ' The Me qualifier makes no difference: this setter stores the value exactly as
                ' the other setters do.
                Me.myImageAdjust = Value
            End Set
        End Property

        ''' <summary>Paper Feed Tray Page Flag</summary>
        Public Property PaperFeedTray() As CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal Value As CPaperFeedTray)
                myPaperFeedTray = Value
            End Set
        End Property

        ''' <summary>Common Paper Handling Page Flag</summary>
        Public Property CommonPaperHandling() As CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal Value As CCommonPaperHandling)
                myCommonPaperHandling = Value
            End Set
        End Property

        ''' <summary>Operation Level Page Flag</summary>
        Public Property OperationLevel() As COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal Value As COperationLevel)
                myOperationLevel = Value
            End Set
        End Property

        ''' <summary>Scanner Image Area Page Flag</summary>
        Public Property ScannerImageArea() As CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal Value As CScannerImageArea)
                myScannerImageArea = Value
            End Set
        End Property

        ''' <summary>Security Page Flag</summary>
        Public Property Security() As CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal Value As CSecurity)
                mySecurity = Value
            End Set
        End Property

        ''' <summary>Counter Page Flag</summary>
        Public Property Counter() As CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal Value As CCounter)
                myCounter = Value
            End Set
        End Property

        ''' <summary>Admin Page Flag</summary>
        Public Property Admin() As CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal Value As CAdmin)
                myAdmin = Value
            End Set
        End Property

        '''<summary>Tsi Page Flag</summary>
        Public Property Tsi() As CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal Value As CTsi)
                myTsi = Value
            End Set
        End Property

        ''' <summary>Working Day Setting Page Flag</summary>
        Public Property WorkingDaySetting() As CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal Value As CWorkingDaySetting)
                myWorkingDaySetting = Value
            End Set
        End Property

        ''' <summary>Section</summary>
        Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal Value As CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = Value
            End Set
        End Property

        '''<summary>ReferLicence Page Flag</summary>
        Public Property ReferLicenceSetting() As CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal Value As CReferLicenceSetting)
                myReferLicenceSetting = Value
            End Set
        End Property
        '''<summary>Authentication Device Setting</summary>
        Public Property AuthDeviceSetting() As CAuthDeviceSetting
            Get
                Return Me.myAuthDeviceSetting
            End Get
            Set(ByVal Value As CAuthDeviceSetting)
                ' Same rule as every other setter in this class: whatever is assigned, including
                ' Nothing, is what Copy and Equals will later call Copy and Equals on.
                Me.myAuthDeviceSetting = Value
            End Set
        End Property

        ''' <summary>HeaderFooter Page Flag</summary>
        Public Property HeaderFooterInf() As CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal Value As CHeaderFooterInf)
                Me.myHeaderFooterInf = Value
            End Set
        End Property
        ''' <summary>FileList Stamp Setting</summary>
        Public Property FileListStamp() As CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal Value As CFileListStamp)
                Me.myFileListStamp = Value
            End Set
        End Property

        ''' <summary>Box Page Flag</summary>
        Public Property Box() As CBox
            Get
                Return myBox
            End Get
            Set(ByVal Value As CBox)
                myBox = Value
            End Set
        End Property

        ''' <summary>CustomPaper Page Flag</summary>
        Public Property CustomPaper() As CCustomPaper
            Get
                Return myCustomPaper
            End Get
            Set(ByVal Value As CCustomPaper)
                myCustomPaper = Value
            End Set
        End Property

#End Region

#Region " Public Method "


        ''' <summary> 
        ''' Copy 
        ''' </summary> 
        ''' <returns>コピー結果</returns>
        Public Function Copy() As CDevicePermanentSetting
            ' Starts from a fresh instance whose field initializers have already built a default
            ' child for every area. Each of those defaults is replaced below, so none survives
            ' into the result unless a property is left out of the list. For example, if the
            ' source's Fax was replaced with a customised CPermanentFax, the new instance first
            ' holds a default CPermanentFax and then has it swapped for the source's Fax.Copy()
            ' result.
            Dim objNewObj As New CDevicePermanentSetting

            With objNewObj

                ' Each assignment calls the source child's own Copy, so how deep the result goes
                ' depends on those methods. A property that holds Nothing raises
                ' NullReferenceException at its assignment, and no copy is returned.
                .PrintSetting = Me.PrintSetting.Copy()
                .CopySetting = Me.CopySetting.Copy()
                .Scan = Me.Scan.Copy()
                .Fax = Me.Fax.Copy()
                .Ifax = Me.Ifax.Copy()
                .SystemPermanentSetting = Me.SystemPermanentSetting.Copy()
                .Panel = Me.Panel.Copy()
                .Power = Me.Power.Copy()
                .DateTimeSetting = Me.DateTimeSetting.Copy()
                .Alert = Me.Alert.Copy()
                .WeeklyTimer = Me.WeeklyTimer.Copy()
                .ImageAdjust = Me.ImageAdjust.Copy()
                .PaperFeedTray = Me.PaperFeedTray.Copy()
                .CommonPaperHandling = Me.CommonPaperHandling.Copy()
                .OperationLevel = Me.OperationLevel.Copy()
                .ScannerImageArea = Me.ScannerImageArea.Copy()
                .Security = Me.Security.Copy()
                .Counter = Me.Counter.Copy()
                .Admin = Me.Admin.Copy()
                .Tsi = Me.Tsi.Copy()
                .WorkingDaySetting = Me.WorkingDaySetting.Copy()
                .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy()
                .ReferLicenceSetting = Me.ReferLicenceSetting.Copy()
                .AuthDeviceSetting = Me.AuthDeviceSetting.Copy()
                .HeaderFooterInf = Me.HeaderFooterInf.Copy()
                .FileListStamp = Me.FileListStamp.Copy()
                .Box = Me.Box.Copy()
                ' A property added to the class needs an assignment here too; otherwise the copy
                ' quietly carries a default child in place of the source's value for that area.
                .CustomPaper = Me.CustomPaper.Copy()
            End With

            ' The returned object holds the 28 results of the child Copy calls, one per area, so
            ' it shares no child with Me wherever a child's Copy returns a new object.
            Return objNewObj
        End Function


        ''' <summary> 
        ''' 等しいか調べます。
        ''' </summary> 
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>等しいときはTrue、異なるときはFalse</returns>
        ''' <remarks>すべて等しいときのみ、Trueを返します。</remarks> 
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' Declared Overloads rather than Overrides, so this version runs only when the
            ' argument is statically typed as CDevicePermanentSetting; a call made through Object
            ' still reaches the inherited Object.Equals. objInfo must not be Nothing, because the
            ' first member access through the With block would then raise NullReferenceException.
            With objInfo

                ' Compares area by area in the same order as Copy and returns False at the first
                ' mismatch, so later children are never compared. For example, if only Panel
                ' differs, the checks for PrintSetting through SystemPermanentSetting pass, and
                ' the method returns at the seventh check without touching Power or anything after
                ' it.
                If Not PrintSetting.Equals(.PrintSetting) Then Return False
                If Not CopySetting.Equals(.CopySetting) Then Return False
                If Not Scan.Equals(.Scan) Then Return False
                If Not Fax.Equals(.Fax) Then Return False
                If Not Ifax.Equals(.Ifax) Then Return False
                If Not SystemPermanentSetting.Equals(.SystemPermanentSetting) Then Return False
                If Not Panel.Equals(.Panel) Then Return False
                If Not Power.Equals(.Power) Then Return False
                If Not DateTimeSetting.Equals(.DateTimeSetting) Then Return False
                If Not Alert.Equals(.Alert) Then Return False
                If Not WeeklyTimer.Equals(.WeeklyTimer) Then Return False
                If Not ImageAdjust.Equals(.ImageAdjust) Then Return False
                If Not PaperFeedTray.Equals(.PaperFeedTray) Then Return False
                If Not CommonPaperHandling.Equals(.CommonPaperHandling) Then Return False
                If Not OperationLevel.Equals(.OperationLevel) Then Return False
                If Not ScannerImageArea.Equals(.ScannerImageArea) Then Return False
                If Not Security.Equals(.Security) Then Return False
                If Not Counter.Equals(.Counter) Then Return False
                If Not Admin.Equals(.Admin) Then Return False
                If Not Tsi.Equals(.Tsi) Then Return False
                If Not WorkingDaySetting.Equals(.WorkingDaySetting) Then Return False
                If Not NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then Return False
                If Not ReferLicenceSetting.Equals(.ReferLicenceSetting) Then Return False
                If Not AuthDeviceSetting.Equals(.AuthDeviceSetting) Then Return False
                If Not HeaderFooterInf.Equals(.HeaderFooterInf) Then Return False
                If Not FileListStamp.Equals(.FileListStamp) Then Return False
                If Not Box.Equals(.Box) Then Return False
                ' A new area also needs a check here; otherwise two containers that differ only in
                ' that area would compare as equal.
                If Not CustomPaper.Equals(.CustomPaper) Then Return False

            End With

            ' Reached only when all 28 child comparisons have reported equality, with each child's
            ' Equals deciding what equality means for its area.
            Return True

        End Function

#End Region

    End Class

    ''' <summary>Interface情報</summary>
    Public Class CInterfaceSetting

#Region " Constructor "

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub

#End Region

#Region " Private Variables "

        '''<summary>Parallel情報</summary>
        Private myParallel As New InterfaceSetting.CParallel

        '''<summary>USB情報</summary>
        Private myUSB As New InterfaceSetting.CUSB

        '''<summary>1394情報</summary>
        Private myIEEE1394 As New InterfaceSetting.CIEEE1394

        '''<summary>Ethernet情報</summary>
        Private myEthernet As New InterfaceSetting.CEthernet

        '''<summary>TokenRing情報</summary>
        Private myTokenRing As New InterfaceSetting.CTokenRing

        '''<summary>Wireless情報</summary>
        Private myWireless As New InterfaceSetting.CWireless

#End Region

#Region " Public Property "

        '''<summary>Parallel情報プロパティ</summary>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                ' Like the permanent-settings container, this interface container returns and
                ' stores its six children as given, with no copying done in the properties
                ' themselves.
                Return Me.myParallel
            End Get
            Set(ByVal Value As InterfaceSetting.CParallel)
                ' Accepts any value, including Nothing; a Nothing stored here later stops both
                ' Copy and Equals with a NullReferenceException on this interface.
                Me.myParallel = Value
            End Set
        End Property

        '''<summary>USB情報プロパティ</summary>
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return Me.myUSB
            End Get
            Set(ByVal Value As InterfaceSetting.CUSB)
                Me.myUSB = Value
            End Set
        End Property

        '''<summary>1394情報プロパティ</summary>
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return Me.myIEEE1394
            End Get
            Set(ByVal Value As InterfaceSetting.CIEEE1394)
                Me.myIEEE1394 = Value
            End Set
        End Property

        '''<summary>Ethernet情報プロパティ</summary>
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return Me.myEthernet
            End Get
            Set(ByVal Value As InterfaceSetting.CEthernet)
                Me.myEthernet = Value
            End Set
        End Property

        '''<summary>TokenRing情報プロパティ</summary>
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return Me.myTokenRing
            End Get
            Set(ByVal Value As InterfaceSetting.CTokenRing)
                Me.myTokenRing = Value
            End Set
        End Property

        '''<summary>Wireless情報プロパティ</summary>
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return Me.myWireless
            End Get
            Set(ByVal Value As InterfaceSetting.CWireless)
                Me.myWireless = Value
            End Set
        End Property

#End Region

#Region " Public Method "

        ''' <summary> 
        ''' Copy 
        ''' </summary> 
        ''' <returns>コピー結果</returns>
        Public Function Copy() As CInterfaceSetting
            ' Builds a new interface container and replaces each of its six default children with
            ' a copy of this one's corresponding child, in declaration order. A child that holds
            ' Nothing raises NullReferenceException before the new object is returned.
            Dim objNewObj As New CInterfaceSetting

            With objNewObj

                .Parallel = Me.Parallel.Copy()
                .USB = Me.USB.Copy()
                .IEEE1394 = Me.IEEE1394.Copy()
                .Ethernet = Me.Ethernet.Copy()
                .TokenRing = Me.TokenRing.Copy()
                ' If an interface type is added to the class, it needs an assignment here as well,
                ' or the copy keeps that interface's default object.
                .Wireless = Me.Wireless.Copy()

            End With

            Return objNewObj
        End Function


        ''' <summary> 
        ''' 等しいか調べます。
        ''' </summary> 
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>等しいときはTrue、異なるときはFalse</returns>
        ''' <remarks>すべて等しいときのみ、Trueを返します。</remarks> 
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' objInfo must not be Nothing. Being an Overloads, this method is not used by calls
            ' typed as Object.
            With objInfo

                ' Returns False at the first interface that differs, checking in the same order
                ' that Copy uses, so any later interfaces are skipped.
                If Not Parallel.Equals(.Parallel) Then Return False
                If Not USB.Equals(.USB) Then Return False
                If Not IEEE1394.Equals(.IEEE1394) Then Return False
                If Not Ethernet.Equals(.Ethernet) Then Return False
                If Not TokenRing.Equals(.TokenRing) Then Return False
                If Not Wireless.Equals(.Wireless) Then Return False
            End With

            ' True only when all six interface children report equality.
            Return True

        End Function

#End Region

    End Class

End Namespace
