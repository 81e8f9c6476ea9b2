' Two aggregate settings objects live here. CDevicePermanentSetting gathers the permanent device
' setting groups from the Permanent namespace, and CInterfaceSetting gathers the
' connection-interface groups from the InterfaceSetting namespace. Each class creates one instance
' per group when it is constructed and exposes it through a plain get/set property. Copy builds a
' new container and fills every slot from that group's own Copy. Equals walks the same groups in
' the same order and stops at the first group whose own Equals reports a difference. Both methods
' read through the properties, so they act on whatever instances callers last assigned.
Namespace AdminSetting
    ''' <summary>
    ''' Container for the 28 permanent setting groups, each held as a separate object. Its value
    ''' semantics come entirely from the member types' own Copy and Equals methods, which this class
    ''' only chains together.
    ''' </summary>
    Public Class CDevicePermanentSetting
        ''' <summary>
        ''' Every field is initialised with New, so a freshly constructed container has no Nothing
        ''' member. Copy and Equals can then call into each group without a null check unless a
        ''' caller later assigns Nothing through a setter.
        ''' </summary>
        Private myPrintSetting As New Permanent.CPrintSetting
        Private myCopySetting As New Permanent.CCopySetting
        Private myScan As New Permanent.CScan
        Private myFax As New Permanent.CPermanentFax
        Private myIfax As New Permanent.CPermanentIfax
        Private mySystemPermanentSetting As New Permanent.CSystemPermanentSetting
        Private myPanel As New Permanent.CPanel
        Private myPower As New Permanent.CPower
        Private myDateTimeSetting As New Permanent.CDateTimeSetting
        Private myAlert As New Permanent.CAlert
        Private myWeeklyTimer As New Permanent.CWeeklyTimer
        Private myImageAdjust As New Permanent.CPermanentImageAdjust
        Private myPaperFeedTray As New Permanent.CPaperFeedTray
        Private myCommonPaperHandling As New Permanent.CCommonPaperHandling
        Private myOperationLevel As New Permanent.COperationLevel
        Private myScannerImageArea As New Permanent.CScannerImageArea
        Private mySecurity As New Permanent.CSecurity
        Private myCounter As New Permanent.CCounter
        Private myAdmin As New Permanent.CAdmin
        Private myTsi As New Permanent.CTsi
        Private myWorkingDaySetting As New Permanent.CWorkingDaySetting
        Private myNetworkFaxPermanentInf As New Permanent.CNetworkFaxPermanentInf
        Private myReferLicenceSetting As New Permanent.CReferLicenceSetting
        Private myAuthDeviceSetting As New Permanent.CAuthDeviceSetting
        Private myHeaderFooterInf As New Permanent.CHeaderFooterInf
        Private myFileListStamp As New Permanent.CFileListStamp
        Private myBox As New Permanent.CBox
        Private myCustomPaper As New Permanent.CCustomPaper
        ''' <summary>
        ''' All 28 properties follow this pattern: the getter hands back the stored object without
        ''' calling Copy, and the setter stores the given value with no validation. To keep an
        ''' independent snapshot, take one with Copy on the whole container or on the group.
        ''' </summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal Value As Permanent.CPrintSetting)
                myPrintSetting = Value
            End Set
        End Property
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal Value As Permanent.CCopySetting)
                myCopySetting = Value
            End Set
        End Property
        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal Value As Permanent.CScan)
                myScan = Value
            End Set
        End Property
        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal Value As Permanent.CPermanentFax)
                myFax = Value
            End Set
        End Property
        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal Value As Permanent.CPermanentIfax)
                myIfax = Value
            End Set
        End Property
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal Value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = Value
            End Set
        End Property
        Public Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal Value As Permanent.CPanel)
                myPanel = Value
            End Set
        End Property
        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal Value As Permanent.CPower)
                myPower = Value
            End Set
        End Property
        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal Value As Permanent.CDateTimeSetting)
                myDateTimeSetting = Value
            End Set
        End Property
        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal Value As Permanent.CAlert)
                myAlert = Value
            End Set
        End Property
        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal Value As Permanent.CWeeklyTimer)
                myWeeklyTimer = Value
            End Set
        End Property
        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal Value As Permanent.CPermanentImageAdjust)
                myImageAdjust = Value
            End Set
        End Property
        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal Value As Permanent.CPaperFeedTray)
                myPaperFeedTray = Value
            End Set
        End Property
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal Value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = Value
            End Set
        End Property
        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal Value As Permanent.COperationLevel)
                myOperationLevel = Value
            End Set
        End Property
        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal Value As Permanent.CScannerImageArea)
                myScannerImageArea = Value
            End Set
        End Property
        Public Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal Value As Permanent.CSecurity)
                mySecurity = Value
            End Set
        End Property
        Public Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal Value As Permanent.CCounter)
                myCounter = Value
            End Set
        End Property
        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal Value As Permanent.CAdmin)
                myAdmin = Value
            End Set
        End Property
        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal Value As Permanent.CTsi)
                myTsi = Value
            End Set
        End Property
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal Value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = Value
            End Set
        End Property
        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal Value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = Value
            End Set
        End Property
        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal Value As Permanent.CReferLicenceSetting)
                myReferLicenceSetting = Value
            End Set
        End Property
        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal Value As Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = Value
            End Set
        End Property
        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal Value As Permanent.CHeaderFooterInf)
                myHeaderFooterInf = Value
            End Set
        End Property
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal Value As Permanent.CFileListStamp)
                myFileListStamp = Value
            End Set
        End Property
        Public Property Box() As Permanent.CBox
            Get
                Return myBox
            End Get
            Set(ByVal Value As Permanent.CBox)
                myBox = Value
            End Set
        End Property
        Public Property CustomPaper() As Permanent.CCustomPaper
            Get
                Return myCustomPaper
            End Get
            Set(ByVal Value As Permanent.CCustomPaper)
                myCustomPaper = Value
            End Set
        End Property
        ''' <summary>
        ''' Builds a new container and replaces each of its groups with the result of the
        ''' corresponding group's Copy. How independent the result is depends on what each member
        ''' type's Copy does. If any property here currently holds Nothing, the matching .Copy call
        ''' raises a NullReferenceException and no container is returned.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The New here already creates default instances for all 28 groups. The assignments
            ' below overwrite every one, so those defaults are discarded immediately.
            Dim TempDeviceConfigration As New CDevicePermanentSetting
            With TempDeviceConfigration
                ' The list must name every field declared above. A group added to the class but
                ' left out here would stay at its constructor default in the copy, silently losing
                ' the source's value.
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
                .Box = Box.Copy
                ' Last of the 28 assignments, one per field, matching the declaration order of the
                ' fields and of the Equals checks below.
                .CustomPaper = CustomPaper.Copy
            End With
            ' The caller owns the returned container; later changes to this instance's properties
            ' replace only this instance's references.
            Return TempDeviceConfigration
        End Function
        ''' <summary>
        ''' Compares group by group with each member type's own Equals, returning False at the first
        ''' mismatch. For example, if only Panel differs, the checks on PrintSetting through
        ''' DateTimeSetting, which come before it, pass. The Panel check then returns False, and
        ''' Power onward are never evaluated.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' objInfo must not be Nothing: the first member access through the With block would
            ' raise a NullReferenceException rather than return False.
            With objInfo
                ' This instance's group is the receiver and objInfo's group is the argument. A
                ' Nothing group on this side throws, while a Nothing group on objInfo's side is
                ' passed to that type's Equals to handle.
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
                ' Like Copy, this chain must cover every field; a group missing here would be
                ' ignored, so two containers differing only in that group would compare equal.
                If Not CustomPaper.Equals(.CustomPaper) Then Return False
            End With
            ' Reached only when all 28 group comparisons succeeded.
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Container for six connection-interface groups with the same shape as
    ''' CDevicePermanentSetting. It has eagerly created members, plain get/set properties, and a
    ''' Copy and Equals that chain to each member's own methods.
    ''' </summary>
    Public Class CInterfaceSetting
        ''' <summary>
        ''' Created with New so that Copy and Equals can call into every interface group on a fresh
        ''' instance without a null check.
        ''' </summary>
        Private myParallel As New InterfaceSetting.CParallel
        Private myUSB As New InterfaceSetting.CUSB
        Private myIEEE1394 As New InterfaceSetting.CIEEE1394
        Private myEthernet As New InterfaceSetting.CEthernet
        Private myTokenRing As New InterfaceSetting.CTokenRing
        Private myWireless As New InterfaceSetting.CWireless
        ''' <summary>
        ''' The getter returns the stored instance rather than a copy; the setter stores the value
        ''' as given, including Nothing, which would later make Copy and Equals throw on this group.
        ''' </summary>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As InterfaceSetting.CParallel)
                myParallel = Value
            End Set
        End Property
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As InterfaceSetting.CUSB)
                myUSB = Value
            End Set
        End Property
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As InterfaceSetting.CEthernet)
                myEthernet = Value
            End Set
        End Property
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As InterfaceSetting.CTokenRing)
                myTokenRing = Value
            End Set
        End Property
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As InterfaceSetting.CWireless)
                myWireless = Value
            End Set
        End Property
        ''' <summary>
        ''' Makes a new CInterfaceSetting whose six groups come from each group's own Copy. A
        ''' Nothing group raises a NullReferenceException at its .Copy call.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting
            ' The defaults created by this New are all replaced by the six assignments that
            ' follow.
            Dim TempInterfaceSetting As New CInterfaceSetting
            With TempInterfaceSetting
                ' A new interface group field has to be added to this list as well, otherwise the
                ' copy keeps its constructor default for that group.
                .Parallel = Parallel.Copy
                .USB = USB.Copy
                .IEEE1394 = IEEE1394.Copy
                .Ethernet = Ethernet.Copy
                .TokenRing = TokenRing.Copy
                ' Sixth and last group, so every field declared at the top of the class is
                ' covered.
                .Wireless = Wireless.Copy
            End With
            Return TempInterfaceSetting
        End Function
        ''' <summary>
        ''' Checks Parallel, USB, IEEE1394, Ethernet, TokenRing and Wireless in that order,
        ''' returning False as soon as one member's Equals fails. For example, two settings
        ''' differing only in Ethernet pass the first three checks and stop at the fourth.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                ' A Nothing objInfo makes this first access throw a NullReferenceException instead
                ' of producing False.
                If Not Parallel.Equals(.Parallel) Then Return False
                If Not USB.Equals(.USB) Then Return False
                If Not IEEE1394.Equals(.IEEE1394) Then Return False
                If Not Ethernet.Equals(.Ethernet) Then Return False
                If Not TokenRing.Equals(.TokenRing) Then Return False
                ' Any new interface group needs a matching check here, or differences in it go
                ' unnoticed.
                If Not Wireless.Equals(.Wireless) Then Return False
            End With
            ' Returned only after all six group comparisons succeed.
            Return True
        End Function
    End Class
End Namespace
