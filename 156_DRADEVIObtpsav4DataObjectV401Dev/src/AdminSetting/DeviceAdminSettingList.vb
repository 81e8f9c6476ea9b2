' Gathers device administration settings into two aggregate classes. CDevicePermanentSetting holds
' one object per permanent settings area (print, copy, scan, fax, power, security, counters and
' more), and CInterfaceSetting holds one object per connection type. Both follow the same pattern:
' the constructor creates every member, Copy builds a new aggregate from each member's own Copy,
' and Equals compares member by member and stops at the first mismatch. Copy and Equals call into
' each member without a Nothing check, so each property must keep holding an object for them to
' work. Neither class overrides Equals(Object) or GetHashCode.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting
    ' Permanent ==================================================
    Public Class CDevicePermanentSetting
        ''' <summary>
        ''' Each of these 26 fields holds one settings object from the Permanent namespace. The
        ''' constructor assigns all of them, and after that they change only through the property
        ''' setters.
        ''' </summary>
        Private myPrintSetting As Permanent.CPrintSetting
        Private myCopySetting As Permanent.CCopySetting
        Private myScan As Permanent.CScan
        Private myFax As Permanent.CPermanentFax
        Private myIfax As Permanent.CPermanentIfax
        Private mySystemPermanentSetting As Permanent.CSystemPermanentSetting
        Private myPanel As Permanent.CPanel
        Private myPower As Permanent.CPower
        Private myDateTimeSetting As Permanent.CDateTimeSetting
        Private myAlert As Permanent.CAlert
        Private myWeeklyTimer As Permanent.CWeeklyTimer
        Private myImageAdjust As Permanent.CPermanentImageAdjust
        Private myPaperFeedTray As Permanent.CPaperFeedTray
        Private myCommonPaperHandling As Permanent.CCommonPaperHandling
        Private myOperationLevel As Permanent.COperationLevel
        Private myScannerImageArea As Permanent.CScannerImageArea
        Private mySecurity As Permanent.CSecurity
        Private myCounter As Permanent.CCounter
        Private myAdmin As Permanent.CAdmin
        Private myTsi As Permanent.CTsi
        Private myWorkingDaySetting As Permanent.CWorkingDaySetting
        Private myNetworkFaxPermanentInf As Permanent.CNetworkFaxPermanentInf
        Private myReferLicenceSetting As Permanent.CReferLicenceSetting
        Private myAuthDeviceSetting As Permanent.CAuthDeviceSetting
        Private myHeaderFooterInf As Permanent.CHeaderFooterInf
        Private myFileListStamp As Permanent.CFileListStamp

        ''' <summary>
        ''' Each property getter hands out the stored object itself, so edits made through it change
        ''' this aggregate. Each setter swaps in a new reference without validation, and a holder of
        ''' the old object no longer sees later changes.
        ''' </summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal value As Permanent.CPrintSetting)
                myPrintSetting = value
            End Set
        End Property

        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal value As Permanent.CCopySetting)
                myCopySetting = value
            End Set
        End Property

        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal value As Permanent.CScan)
                myScan = value
            End Set
        End Property

        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal value As Permanent.CPermanentFax)
                myFax = value
            End Set
        End Property

        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As Permanent.CPermanentIfax)
                myIfax = value
            End Set
        End Property

        ''' <summary>
        ''' A setter given Nothing is accepted here and in every other property of this class, but
        ''' the next Copy or Equals call then throws NullReferenceException on that member.
        ''' </summary>
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
        End Property

        Public Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal value As Permanent.CPanel)
                myPanel = value
            End Set
        End Property

        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal value As Permanent.CPower)
                myPower = value
            End Set
        End Property

        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal value As Permanent.CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property

        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As Permanent.CAlert)
                myAlert = value
            End Set
        End Property

        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As Permanent.CWeeklyTimer)
                myWeeklyTimer = value
            End Set
        End Property

        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As Permanent.CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property

        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As Permanent.CPaperFeedTray)
                myPaperFeedTray = value
            End Set
        End Property

        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property

        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As Permanent.COperationLevel)
                myOperationLevel = value
            End Set
        End Property

        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As Permanent.CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property

        ''' <summary>
        ''' Security, like the other properties, is copied and compared only through the member's
        ''' own Copy and Equals. Whatever those methods skip is skipped by this aggregate too.
        ''' </summary>
        Public Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal value As Permanent.CSecurity)
                mySecurity = value
            End Set
        End Property

        Public Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal value As Permanent.CCounter)
                myCounter = value
            End Set
        End Property

        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As Permanent.CAdmin)
                myAdmin = value
            End Set
        End Property

        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As Permanent.CTsi)
                myTsi = value
            End Set
        End Property

        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property

        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property

        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As Permanent.CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property

        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property

        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As Permanent.CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property

        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As Permanent.CFileListStamp)
                myFileListStamp = value
            End Set
        End Property

        ''' <summary>
        ''' Creating every member up front means a new instance is complete before any setter runs.
        ''' Copy relies on this because it starts from a new instance, and Equals relies on it
        ''' because it dereferences each member.
        ''' </summary>
        Public Sub New()
            ' The 26 assignments match the 26 fields one to one. A new field left out here would
            ' stay Nothing and break Copy and Equals as soon as they reach it.
            myPrintSetting = New Permanent.CPrintSetting
            myCopySetting = New Permanent.CCopySetting
            myScan = New Permanent.CScan
            myFax = New Permanent.CPermanentFax
            myIfax = New Permanent.CPermanentIfax
            mySystemPermanentSetting = New Permanent.CSystemPermanentSetting
            myPanel = New Permanent.CPanel
            myPower = New Permanent.CPower
            myDateTimeSetting = New Permanent.CDateTimeSetting
            myAlert = New Permanent.CAlert
            myWeeklyTimer = New Permanent.CWeeklyTimer
            myImageAdjust = New Permanent.CPermanentImageAdjust
            myPaperFeedTray = New Permanent.CPaperFeedTray
            myCommonPaperHandling = New Permanent.CCommonPaperHandling
            myOperationLevel = New Permanent.COperationLevel
            myScannerImageArea = New Permanent.CScannerImageArea
            mySecurity = New Permanent.CSecurity
            myCounter = New Permanent.CCounter
            myAdmin = New Permanent.CAdmin
            myTsi = New Permanent.CTsi
            myWorkingDaySetting = New Permanent.CWorkingDaySetting
            myNetworkFaxPermanentInf = New Permanent.CNetworkFaxPermanentInf
            myReferLicenceSetting = New Permanent.CReferLicenceSetting
            myAuthDeviceSetting = New Permanent.CAuthDeviceSetting
            myHeaderFooterInf = New Permanent.CHeaderFooterInf
            myFileListStamp = New Permanent.CFileListStamp
        End Sub

        ''' <summary>
        ''' Builds a new aggregate and overwrites each default member with this instance's member
        ''' Copy. The default objects made by the constructor are thrown away, and how independent
        ''' the result is depends on each member's Copy.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            Dim objNew As New CDevicePermanentSetting
            With objNew
                ' Any field added to the class needs a line here as well as in the constructor and
                ' Equals. Otherwise the copy keeps the constructor's default object for that
                ' member, and Equals may then report a difference.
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
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Overloads adds a typed comparison without overriding Equals(Object), so only calls typed
        ''' as CDevicePermanentSetting reach it. Passing Nothing throws NullReferenceException,
        ''' because the With block reads .PrintSetting from it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            With objInfo
                ' The checks run in field order and return False at the first member whose own
                ' Equals fails. For example, two instances that differ only in FileListStamp pass
                ' 25 checks and return False at the 26th, while a difference in PrintSetting
                ' returns after a single check.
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
                ' This is the last of the 26 checks; a field added to the class and left out of
                ' this list is ignored by the comparison.
                If Not FileListStamp.Equals(.FileListStamp) Then Return False
                ' Reached only when every member compared equal.
                Return True
            End With
        End Function

    End Class
    ' ============================================================

    ' InterfaceSetting ===========================================
    Public Class CInterfaceSetting
        ''' <summary>
        ''' Each of these six fields holds one connection-type settings object from the
        ''' InterfaceSetting namespace. The constructor creates all of them, so Copy and Equals can
        ''' dereference each one.
        ''' </summary>
        Private myParallel As InterfaceSetting.CParallel
        Private myUSB As InterfaceSetting.CUSB
        Private myIEEE1394 As InterfaceSetting.CIEEE1394
        Private myEthernet As InterfaceSetting.CEthernet
        Private myTokenRing As InterfaceSetting.CTokenRing
        Private myWireless As InterfaceSetting.CWireless

        ''' <summary>
        ''' The getter returns the stored object, so changes made through it show in this aggregate.
        ''' The setter stores any reference, Nothing included, and Copy and Equals would then throw
        ''' on it.
        ''' </summary>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal value As InterfaceSetting.CParallel)
                myParallel = value
            End Set
        End Property

        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As InterfaceSetting.CUSB)
                myUSB = value
            End Set
        End Property

        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property

        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As InterfaceSetting.CEthernet)
                myEthernet = value
            End Set
        End Property

        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As InterfaceSetting.CTokenRing)
                myTokenRing = value
            End Set
        End Property

        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As InterfaceSetting.CWireless)
                myWireless = value
            End Set
        End Property

        ''' <summary>
        ''' Gives every connection type a default object, so a new CInterfaceSetting can be copied
        ''' and compared right away. Copy depends on this since it starts from a new instance.
        ''' </summary>
        Public Sub New()
            myParallel = New InterfaceSetting.CParallel
            myUSB = New InterfaceSetting.CUSB
            myIEEE1394 = New InterfaceSetting.CIEEE1394
            myEthernet = New InterfaceSetting.CEthernet
            myTokenRing = New InterfaceSetting.CTokenRing
            myWireless = New InterfaceSetting.CWireless
        End Sub

        ''' <summary>
        ''' Builds a new aggregate and fills it with each connection setting's own Copy, replacing
        ''' the defaults made by the constructor. Any deeper sharing between original and copy
        ''' depends on those member Copy methods.
        ''' </summary>
        Public Function Copy() As Device.AdminSetting.CInterfaceSetting
            Dim objNew As New Device.AdminSetting.CInterfaceSetting
            With objNew
                ' There are six assignments, one per field. A connection type added later must be
                ' copied here, or the result keeps a default object for it.
                .Parallel = Parallel.Copy
                .USB = USB.Copy
                .IEEE1394 = IEEE1394.Copy
                .Ethernet = Ethernet.Copy
                .TokenRing = TokenRing.Copy
                .Wireless = Wireless.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' This typed overload does not override Equals(Object), so code that compares through
        ''' Object, such as collections and lookups, does not use it. Passing Nothing throws
        ''' NullReferenceException when the With block reads .Parallel.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As Device.AdminSetting.CInterfaceSetting) As Boolean
            With objInfo
                ' Each member is checked in field order and the method returns False at the first
                ' mismatch. For example, if only USB differs, it returns at the second check and
                ' the last four members are never compared.
                If Not Parallel.Equals(.Parallel) Then Return False
                If Not USB.Equals(.USB) Then Return False
                If Not IEEE1394.Equals(.IEEE1394) Then Return False
                If Not Ethernet.Equals(.Ethernet) Then Return False
                If Not TokenRing.Equals(.TokenRing) Then Return False
                If Not Wireless.Equals(.Wireless) Then Return False
                ' Reached only when all six connection settings compared equal through their own
                ' Equals.
                Return True
            End With
        End Function

    End Class
    ' ============================================================
End Namespace
