' Gathers one settings object for each permanent-setting area of a device, 29 in all, into a
' single container. New fills every area with a freshly constructed default object. Copy builds
' another container and replaces each of its areas with the result of the matching area's own
' Copy. Equals walks the same areas in the same order and returns False at the first area whose
' own Equals reports a difference. The properties are plain get/set pairs over private fields with
' no checks, and Copy and Equals call methods on each area through these properties without
' testing for Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent

Namespace AdminSetting
    ''' <summary>
    ''' Each area appears in four places: a private field, a property over it, a line in New, and a
    ''' line in both Copy and Equals. An area added without its Copy line keeps the constructor
    ''' default in copies. One left out of Equals is never compared. All places must be changed
    ''' together.
    ''' </summary>
    Public Class CDevicePermanentSetting
        ''' <summary>
        ''' Print Setting Object Information
        ''' </summary>
        ''' <remarks></remarks>

#Region "Field"

        ''' <summary>
        ''' Set by New to a default CPrintSetting; it becomes Nothing only if the setter is given
        ''' Nothing.
        ''' </summary>
        Private myPrintSetting As CPrintSetting
        ''' <summary>
        ''' Copy and Equals read this and every other area through its property rather than its
        ''' field, so any logic added to a getter also runs during copying and comparing.
        ''' </summary>
        Public Property PrintSetting() As CPrintSetting
            '.Net FrameWork 1.1-Compatibility Code
            Get
                ' Returns the stored field; with no setter call since New, this is the default
                ' built by the constructor.
                Return Me.myPrintSetting
            End Get
            Set(ByVal Value As CPrintSetting)
                ' The setter stores whatever it receives without a Nothing check, and the
                ' PrintSetting lines of Copy and Equals call methods on this area without one
                ' either.
                Me.myPrintSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' CopySetting Object Information
        ''' </summary>
        ''' <remarks></remarks>
        Private myCopySetting As CCopySetting
        Public Property CopySetting() As CCopySetting
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myCopySetting
            End Get
            Set(ByVal Value As CCopySetting)
                Me.myCopySetting = Value
            End Set

        End Property

        ''' <summary>
        ''' scan general set Object Information
        ''' </summary>
        ''' <remarks></remarks>
        Private myScan As CScan
        Public Property Scan() As CScan
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myScan
            End Get
            Set(ByVal Value As CScan)
                Me.myScan = Value
            End Set

        End Property

        ''' <summary>
        ''' FaxSetting Object Information
        ''' </summary>
        Private myFax As CPermanentFax
        Public Property Fax() As CPermanentFax
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As CPermanentFax)
                Me.myFax = Value
            End Set

        End Property

        ''' <summary>
        ''' ifax Object Information
        ''' </summary>
        Private myIfax As CPermanentIfax
        Public Property Ifax() As CPermanentIfax
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myIfax
            End Get
            Set(ByVal Value As CPermanentIfax)
                Me.myIfax = Value
            End Set
        End Property

        ''' <summary>
        ''' System Object Information
        ''' </summary>
        Private mySystemPermanentSetting As CSystemPermanentSetting
        Public Property SystemPermanentSetting() As CSystemPermanentSetting
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.mySystemPermanentSetting
            End Get
            Set(ByVal Value As CSystemPermanentSetting)
                Me.mySystemPermanentSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' panel class definition
        ''' </summary>
        Private myPanel As CPanel
        Public Property Panel() As CPanel
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myPanel
            End Get
            Set(ByVal Value As CPanel)
                Me.myPanel = Value
            End Set
        End Property

        ''' <summary>
        ''' power class definition
        ''' </summary>
        Private myPower As CPower
        Public Property Power() As CPower
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myPower
            End Get
            Set(ByVal Value As CPower)
                Me.myPower = Value
            End Set
        End Property

        ''' <summary>
        ''' DateTimeSetting Object Information
        ''' </summary>
        Private myDateTimeSetting As CDateTimeSetting
        Public Property DateTimeSetting() As CDateTimeSetting
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myDateTimeSetting
            End Get
            Set(ByVal Value As CDateTimeSetting)
                Me.myDateTimeSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Alert Object Information
        ''' </summary>
        Private myAlert As CAlert
        Public Property Alert() As CAlert
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myAlert
            End Get
            Set(ByVal Value As CAlert)
                Me.myAlert = Value
            End Set
        End Property

        ''' <summary>
        ''' Weekly timer Object Information
        ''' </summary>
        Private myWeeklyTimer As CWeeklyTimer
        Public Property WeeklyTimer() As CWeeklyTimer
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myWeeklyTimer
            End Get
            Set(ByVal Value As CWeeklyTimer)
                ' VB names ignore case, so VALUE is the setter's Value parameter; the setters
                ' spelled VALUE work the same as those spelled Value.
                Me.myWeeklyTimer = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Image adjustment sample print setting class object.
        ''' </summary>
        Private myImageAdjust As CPermanentImageAdjust
        Public Property ImageAdjust() As CPermanentImageAdjust
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myImageAdjust
            End Get
            Set(ByVal Value As CPermanentImageAdjust)
                Me.myImageAdjust = VALUE
            End Set
        End Property

        ''' <summary>
        ''' PaperFeedTray(TrayPermanent)
        ''' </summary>
        Private myPaperFeedTray As CPaperFeedTray
        Public Property PaperFeedTray() As CPaperFeedTray
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myPaperFeedTray
            End Get
            Set(ByVal Value As CPaperFeedTray)
                Me.myPaperFeedTray = VALUE
            End Set
        End Property

        ''' <summary>
        ''' CommonPaperHandling Object Information
        ''' </summary>

        Private myCommonPaperHandling As CCommonPaperHandling
        Public Property CommonPaperHandling() As CCommonPaperHandling
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myCommonPaperHandling
            End Get
            Set(ByVal Value As CCommonPaperHandling)
                Me.myCommonPaperHandling = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Operation Level Object Information
        ''' </summary>
        Private myOperationLevel As COperationLevel
        Public Property OperationLevel() As COperationLevel
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myOperationLevel
            End Get
            Set(ByVal Value As COperationLevel)
                Me.myOperationLevel = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Scanner image area value(/SR*/components/senario[/tandem/chromeSenarios|/tandem/bwSenarios|/tandem/domeGrayScaleAutoSenrios]/component/scanSetting/scannerImageArea/subscanArea)
        ''' </summary>
        Private myScannerImageArea As CScannerImageArea
        Public Property ScannerImageArea() As CScannerImageArea
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myScannerImageArea
            End Get
            Set(ByVal Value As CScannerImageArea)
                Me.myScannerImageArea = VALUE
            End Set
        End Property

        ''' <summary>
        ''' security information
        ''' </summary>
        Private mySecurity As CSecurity
        Public Property Security() As CSecurity
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.mySecurity
            End Get
            Set(ByVal Value As CSecurity)
                Me.mySecurity = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Couter class definition
        ''' </summary>
        ''' <remarks></remarks>
        Private myCounter As CCounter
        Public Property Counter() As CCounter
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myCounter
            End Get
            Set(ByVal Value As CCounter)
                Me.myCounter = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Admin class definition
        ''' </summary>
        ''' <remarks></remarks>
        Private myAdmin As CAdmin
        Public Property Admin() As CAdmin
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myAdmin
            End Get
            Set(ByVal Value As CAdmin)
                Me.myAdmin = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Administrator definition class
        ''' </summary>
        Private myTsi As CTsi
        Public Property Tsi() As CTsi
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myTsi
            End Get
            Set(ByVal Value As CTsi)
                Me.myTsi = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Weekend and holiday class definition
        ''' </summary>
        Private myWorkingDaySetting As CWorkingDaySetting
        Public Property WorkingDaySetting() As CWorkingDaySetting
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myWorkingDaySetting
            End Get
            Set(ByVal Value As CWorkingDaySetting)
                Me.myWorkingDaySetting = VALUE
            End Set
        End Property

        ''' <summary>
        ''' NetWork FAX information
        ''' </summary>
        Private myNetworkFaxPermanentInf As CNetworkFaxPermanentInf
        Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myNetworkFaxPermanentInf
            End Get
            Set(ByVal Value As CNetworkFaxPermanentInf)
                Me.myNetworkFaxPermanentInf = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Permanent setting class definition
        ''' </summary>
        Private myReferLicenceSetting As CReferLicenceSetting
        Public Property ReferLicenceSetting() As CReferLicenceSetting
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myReferLicenceSetting
            End Get
            Set(ByVal Value As CReferLicenceSetting)
                Me.myReferLicenceSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' AuthDeviceSetting class definition
        ''' </summary>
        Private myAuthDeviceSetting As CAuthDeviceSetting
        Public Property AuthDeviceSetting() As CAuthDeviceSetting
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myAuthDeviceSetting
            End Get
            Set(ByVal Value As CAuthDeviceSetting)
                Me.myAuthDeviceSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Header and Footer information
        ''' </summary>
        Private myHeaderFooterInf As CHeaderFooterInf
        Public Property HeaderFooterInf() As CHeaderFooterInf
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myHeaderFooterInf
            End Get
            Set(ByVal Value As CHeaderFooterInf)
                Me.myHeaderFooterInf = Value
            End Set
        End Property

        ''' <summary>
        ''' FileListStampInfo
        ''' </summary>
        Private myFileListStamp As CFileListStamp
        Public Property FileListStamp() As CFileListStamp
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myFileListStamp
            End Get
            Set(ByVal Value As CFileListStamp)
                Me.myFileListStamp = Value
            End Set
        End Property


        ''' <summary>
        ''' Box class definition
        ''' </summary>
        Private myBox As CBox
        Public Property Box() As CBox
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myBox
            End Get
            Set(ByVal Value As CBox)
                Me.myBox = VALUE
            End Set
        End Property

        ''' <summary>
        ''' Custom paper settings; although it carries no summary, it is created in New and handled
        ''' in Copy and Equals like every other area.
        ''' </summary>
        Private myCustomPaper As CCustomPaper
        Public Property CustomPaper() As CCustomPaper
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myCustomPaper
            End Get
            Set(ByVal Value As CCustomPaper)
                ' Assigning without Me. writes the same field that Me.myCustomPaper would.
                myCustomPaper = Value
            End Set
        End Property

        ''' <summary>
        ''' Ubiquitous print setting class definition
        ''' </summary>
        Private myUbiquitousPrintSetting As CUbiquitousPrintSetting
        Public Property UbiquitousPrintSetting() As CUbiquitousPrintSetting
            '.Net FrameWork 1.1-Compatibility Code
            Get
                Return Me.myUbiquitousPrintSetting
            End Get
            Set(ByVal Value As CUbiquitousPrintSetting)
                Me.myUbiquitousPrintSetting = VALUE
            End Set
        End Property


#End Region

#Region "Method"
        ''' <summary>
        ''' init
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Each area is built with its parameterless constructor, so the defaults of a new
            ' container are whatever those constructors set; Copy relies on this by starting from
            ' such a default container.
            myPrintSetting = New CPrintSetting
            myCopySetting = New CCopySetting
            myScan = New CScan
            myFax = New CPermanentFax
            myIfax = New CPermanentIfax
            mySystemPermanentSetting = New CSystemPermanentSetting
            myPanel = New CPanel
            myPower = New CPower
            myDateTimeSetting = New CDateTimeSetting
            myAlert = New CAlert
            myWeeklyTimer = New CWeeklyTimer
            myImageAdjust = New CPermanentImageAdjust
            myPaperFeedTray = New CPaperFeedTray
            myCommonPaperHandling = New CCommonPaperHandling
            myOperationLevel = New COperationLevel
            myScannerImageArea = New CScannerImageArea
            mySecurity = New CSecurity
            myCounter = New CCounter
            myAdmin = New CAdmin
            myTsi = New CTsi
            myWorkingDaySetting = New CWorkingDaySetting
            myNetworkFaxPermanentInf = New CNetworkFaxPermanentInf
            myReferLicenceSetting = New CReferLicenceSetting
            myAuthDeviceSetting = New CAuthDeviceSetting
            myHeaderFooterInf = New CHeaderFooterInf
            myFileListStamp = New CFileListStamp
            myBox = New CBox
            myCustomPaper = New CCustomPaper
            ' Last of the 29 areas; after this line every area property of the new container has
            ' been assigned.
            myUbiquitousPrintSetting = New CUbiquitousPrintSetting
        End Sub

        ''' <summary>
        ''' Create class with plural same value, and return as return value.
        ''' </summary>
        ''' <returns>CDevicePermanentSetting class</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDevicePermanentSetting
            ' Constructing through New first creates 29 default areas, which the With block then
            ' replaces one by one. Any area without a line below would keep its default instead of
            ' this object's value.
            Dim aCDevicePermanentSetting As New CDevicePermanentSetting()
            With aCDevicePermanentSetting
                ' Each line reads this object's area through its getter, calls that area's Copy,
                ' and passes the result to the new container's setter. If this object's area is
                ' Nothing, the call throws and no copy is returned.
                .PrintSetting = PrintSetting.Copy()
                .CopySetting = CopySetting.Copy()
                .Scan = Scan.Copy()

                .Fax = Fax.Copy()
                .Ifax = Ifax.Copy()
                .SystemPermanentSetting = SystemPermanentSetting.Copy()
                .Panel = Panel.Copy()
                .Power = Power.Copy()
                .DateTimeSetting = DateTimeSetting.Copy()
                .Alert = Alert.Copy()
                .WeeklyTimer = WeeklyTimer.Copy()
                .ImageAdjust = ImageAdjust.Copy()
                .PaperFeedTray = PaperFeedTray.Copy()
                .CommonPaperHandling = CommonPaperHandling.Copy()
                .OperationLevel = OperationLevel.Copy()
                .ScannerImageArea = ScannerImageArea.Copy()
                .Security = Security.Copy()
                .Counter = Counter.Copy()

                ' Admin through UbiquitousPrintSetting continue the same pattern; the lines do not
                ' depend on each other, and their order only decides which Nothing area throws
                ' first.
                .Admin = Admin.Copy()
                .Tsi = Tsi.Copy()
                .WorkingDaySetting = WorkingDaySetting.Copy()
                .NetworkFaxPermanentInf = NetworkFaxPermanentInf.Copy()
                .ReferLicenceSetting = ReferLicenceSetting.Copy()
                .AuthDeviceSetting = AuthDeviceSetting.Copy()
                .HeaderFooterInf = HeaderFooterInf.Copy()
                .FileListStamp = FileListStamp.Copy()
                ' Me.Box reads the same property as Box; the qualifier changes nothing.
                .Box = Me.Box.Copy()
                .CustomPaper = CustomPaper.Copy()
                .UbiquitousPrintSetting = UbiquitousPrintSetting.Copy()
            End With
            ' How far the returned container is independent of this one depends on how deep each
            ' area type's Copy goes.
            Return aCDevicePermanentSetting
        End Function

        ''' <summary>
        ''' compare from above structure.
        ''' </summary>
        ''' <param name="objInfo">argument.For CDevicePermanentSetting structure.</param>
        ''' <returns>equal is true,notequal is false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' This overload takes a CDevicePermanentSetting, so it is chosen only when the
            ' argument's static type is that class; an argument typed as Object binds to the
            ' inherited Object.Equals instead. objInfo must not be Nothing, because the first
            ' member read through the With block would throw.
            With objInfo
                ' Printsetting resolves to PrintSetting because VB names ignore case. Each check
                ' calls Equals on this object's area with the other object's area as the argument.
                ' A Nothing area on this side therefore throws, and what counts as equal is
                ' decided by that area type's own Equals.
                If Me.Printsetting.Equals(.Printsetting) = False Then
                    Return False
                End If
                If Me.CopySetting.Equals(.CopySetting) = False Then
                    Return False
                End If
                ' Checks stop at the first mismatch. If Scan differs, none of the 26 later checks
                ' run, so anything a later area's Equals would do or throw is never reached.
                If Me.Scan.Equals(.Scan) = False Then
                    Return False
                End If

                If Me.Fax.Equals(.Fax) = False Then
                    Return False
                End If
                If Me.Ifax.Equals(.Ifax) = False Then
                    Return False
                End If
                If Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) = False Then
                    Return False
                End If
                If Me.Panel.Equals(.Panel) = False Then
                    Return False
                End If
                If Me.Power.Equals(.Power) = False Then
                    Return False
                End If
                If Me.DateTimeSetting.Equals(.DateTimeSetting) = False Then
                    Return False
                End If
                If Me.Alert.Equals(.Alert) = False Then
                    Return False
                End If
                If Me.WeeklyTimer.Equals(.WeeklyTimer) = False Then
                    Return False
                End If
                If Me.ImageAdjust.Equals(.ImageAdjust) = False Then
                    Return False
                End If
                If Me.PaperFeedTray.Equals(.PaperFeedTray) = False Then
                    Return False
                End If
                If Me.CommonPaperHandling.Equals(.CommonPaperHandling) = False Then
                    Return False
                End If
                If Me.OperationLevel.Equals(.OperationLevel) = False Then
                    Return False
                End If
                If Me.ScannerImageArea.Equals(.ScannerImageArea) = False Then
                    Return False
                End If
                If Me.Security.Equals(.Security) = False Then
                    Return False
                End If

                If Me.Counter.Equals(.Counter) = False Then
                    Return False
                End If

                If Me.Admin.Equals(.Admin) = False Then
                    Return False
                End If

                If Me.Tsi.Equals(.Tsi) = False Then
                    Return False
                End If

                If Me.WorkingDaySetting.Equals(.WorkingDaySetting) = False Then
                    Return False
                End If

                If Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) = False Then
                    Return False
                End If

                If Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) = False Then
                    Return False
                End If
                If Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) = False Then
                    Return False
                End If
                If Me.HeaderFooterInf.Equals(.HeaderFooterInf) = False Then
                    Return False
                End If
                If Me.FileListStamp.Equals(.FileListStamp) = False Then
                    Return False
                End If
                ' Box is the 27th area compared, so a difference found only in Box is reported
                ' after all 26 earlier areas have compared equal.
                If Me.Box.Equals(.Box) = False Then
                    Return False
                End If
                If Me.CustomPaper.Equals(.CustomPaper) = False Then
                    Return False
                End If
                If Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) = False Then
                    Return False
                End If
            End With
            ' Reached only when all 29 area comparisons returned True. A container and its Copy
            ' therefore compare equal only if every area type's Equals accepts that area's own
            ' Copy.
            Return True
        End Function
#End Region

    End Class
End Namespace
