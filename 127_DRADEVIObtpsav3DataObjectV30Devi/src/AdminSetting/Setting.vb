' Groups the device's permanent administration settings (26 children) and its interface settings
' (6 children) into two containers that an XML serializer can read and write through their public
' properties. Each container creates default child objects when it is constructed. Copy builds a
' new container from each child's own Copy result. The typed Equals compares child by child in
' declaration order and stops at the first mismatch. Property list, Copy and Equals must stay in
' step: a child missing from Copy keeps its fresh default in the copy, and a child missing from
' Equals is ignored when comparing.
Imports System.Xml.Serialization

Namespace AdminSetting

#Region "CDevicePermanentSetting"
    ''' <summary>
    ''' Places the serialized element for this type in the DataObjectV30.Device.AdminSetting XML
    ''' namespace; the serializer needs the parameterless constructor, which here is the implicit
    ''' one.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting")> _
    Public Class CDevicePermanentSetting
#Region "Property"
        ''' <summary>
        ''' Every field is initialised with a new child object, so a freshly constructed or copied
        ''' container starts with no Nothing members. A setter or deserialisation can still store
        ''' Nothing, and Copy and Equals then throw NullReferenceException when they reach that
        ''' member.
        ''' </summary>
        Private myPrintSetting As Device.AdminSetting.Permanent.CPrintSetting = New Device.AdminSetting.Permanent.CPrintSetting
        Private myCopySetting As Device.AdminSetting.Permanent.CCopySetting = New Device.AdminSetting.Permanent.CCopySetting
        Private myScan As Device.AdminSetting.Permanent.CScan = New Device.AdminSetting.Permanent.CScan
        Private myFax As Device.AdminSetting.Permanent.CPermanentFax = New Device.AdminSetting.Permanent.CPermanentFax
        Private myIfax As Device.AdminSetting.Permanent.CPermanentIfax = New Device.AdminSetting.Permanent.CPermanentIfax
        Private mySystemPermanentSetting As Device.AdminSetting.Permanent.CSystemPermanentSetting = New Device.AdminSetting.Permanent.CSystemPermanentSetting
        Private myPanel As Device.AdminSetting.Permanent.CPanel = New Device.AdminSetting.Permanent.CPanel
        Private myPower As Device.AdminSetting.Permanent.CPower = New Device.AdminSetting.Permanent.CPower
        Private myDateTimeSetting As Device.AdminSetting.Permanent.CDateTimeSetting = New Device.AdminSetting.Permanent.CDateTimeSetting
        Private myAlert As Device.AdminSetting.Permanent.CAlert = New Device.AdminSetting.Permanent.CAlert
        Private myWeeklyTimer As Device.AdminSetting.Permanent.CWeeklyTimer = New Device.AdminSetting.Permanent.CWeeklyTimer
        Private myImageAdjust As Device.AdminSetting.Permanent.CPermanentImageAdjust = New Device.AdminSetting.Permanent.CPermanentImageAdjust
        Private myPaperFeedTray As Device.AdminSetting.Permanent.CPaperFeedTray = New Device.AdminSetting.Permanent.CPaperFeedTray
        Private myCommonPaperHandling As Device.AdminSetting.Permanent.CCommonPaperHandling = New Device.AdminSetting.Permanent.CCommonPaperHandling
        Private myOperationLevel As Device.AdminSetting.Permanent.COperationLevel = New Device.AdminSetting.Permanent.COperationLevel
        Private myScannerImageArea As Device.AdminSetting.Permanent.CScannerImageArea = New Device.AdminSetting.Permanent.CScannerImageArea
        Private mySecurity As Device.AdminSetting.Permanent.CSecurity = New Device.AdminSetting.Permanent.CSecurity
        Private myCounter As Device.AdminSetting.Permanent.CCounter = New Device.AdminSetting.Permanent.CCounter
        Private myAdmin As Device.AdminSetting.Permanent.CAdmin = New Device.AdminSetting.Permanent.CAdmin
        Private myTsi As Device.AdminSetting.Permanent.CTsi = New Device.AdminSetting.Permanent.CTsi
        Private myWorkingDaySetting As Device.AdminSetting.Permanent.CWorkingDaySetting = New Device.AdminSetting.Permanent.CWorkingDaySetting
        ''' <summary>
        ''' The last six fields follow the same pattern as the ones above. Copy and Equals each list
        ''' all 26 children in this same order, so a new field needs a line in each of them.
        ''' </summary>
        Private myNetworkFaxPermanentInf As Device.AdminSetting.Permanent.CNetworkFaxPermanentInf = New Device.AdminSetting.Permanent.CNetworkFaxPermanentInf
        Private myReferLicenceSetting As Device.AdminSetting.Permanent.CReferLicenceSetting = New Device.AdminSetting.Permanent.CReferLicenceSetting
        Private myAuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting = New Device.AdminSetting.Permanent.CAuthDeviceSetting
        Private myHeaderFooterInf As Device.AdminSetting.Permanent.CHeaderFooterInf = New Device.AdminSetting.Permanent.CHeaderFooterInf
        Private myFileListStamp As Device.AdminSetting.Permanent.CFileListStamp = New Device.AdminSetting.Permanent.CFileListStamp

        ''' <summary>
        ''' Every property in this region follows one pattern. The getter returns the stored
        ''' reference, so a caller that changes the returned object changes this container. The
        ''' setter stores the given reference without copying or checking it.
        ''' </summary>
        Public Property PrintSetting() As Device.AdminSetting.Permanent.CPrintSetting
            Get
                Return (Me.myPrintSetting)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CPrintSetting)
                Me.myPrintSetting = value
            End Set
        End Property
        Public Property CopySetting() As Device.AdminSetting.Permanent.CCopySetting
            Get
                Return (Me.myCopySetting)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CCopySetting)
                Me.myCopySetting = value
            End Set
        End Property
        Public Property Scan() As Device.AdminSetting.Permanent.CScan
            Get
                Return (Me.myScan)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CScan)
                Me.myScan = value
            End Set
        End Property
        ''' <summary>
        ''' Fax and Ifax are separate properties with separate types, and Copy and Equals treat each
        ''' of them as an independent child.
        ''' </summary>
        Public Property Fax() As Device.AdminSetting.Permanent.CPermanentFax
            Get
                Return (Me.myFax)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CPermanentFax)
                Me.myFax = value
            End Set
        End Property
        Public Property Ifax() As Device.AdminSetting.Permanent.CPermanentIfax
            Get
                Return (Me.myIfax)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CPermanentIfax)
                Me.myIfax = value
            End Set
        End Property
        Public Property SystemPermanentSetting() As Device.AdminSetting.Permanent.CSystemPermanentSetting
            Get
                Return (Me.mySystemPermanentSetting)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CSystemPermanentSetting)
                Me.mySystemPermanentSetting = value
            End Set
        End Property
        Public Property Panel() As Device.AdminSetting.Permanent.CPanel
            Get
                Return (Me.myPanel)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CPanel)
                Me.myPanel = value
            End Set
        End Property
        Public Property Power() As Device.AdminSetting.Permanent.CPower
            Get
                Return (Me.myPower)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CPower)
                Me.myPower = value
            End Set
        End Property
        Public Property DateTimeSetting() As Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                Return (Me.myDateTimeSetting)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CDateTimeSetting)
                Me.myDateTimeSetting = value
            End Set
        End Property
        Public Property Alert() As Device.AdminSetting.Permanent.CAlert
            Get
                Return (Me.myAlert)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CAlert)
                Me.myAlert = value
            End Set
        End Property
        Public Property WeeklyTimer() As Device.AdminSetting.Permanent.CWeeklyTimer
            Get
                Return (Me.myWeeklyTimer)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CWeeklyTimer)
                Me.myWeeklyTimer = value
            End Set
        End Property
        Public Property ImageAdjust() As Device.AdminSetting.Permanent.CPermanentImageAdjust
            Get
                Return (Me.myImageAdjust)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CPermanentImageAdjust)
                Me.myImageAdjust = value
            End Set
        End Property
        Public Property PaperFeedTray() As Device.AdminSetting.Permanent.CPaperFeedTray
            Get
                Return (Me.myPaperFeedTray)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CPaperFeedTray)
                Me.myPaperFeedTray = value
            End Set
        End Property
        Public Property CommonPaperHandling() As Device.AdminSetting.Permanent.CCommonPaperHandling
            Get
                Return (Me.myCommonPaperHandling)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CCommonPaperHandling)
                Me.myCommonPaperHandling = value
            End Set
        End Property
        Public Property OperationLevel() As Device.AdminSetting.Permanent.COperationLevel
            Get
                Return (Me.myOperationLevel)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.COperationLevel)
                Me.myOperationLevel = value
            End Set
        End Property
        Public Property ScannerImageArea() As Device.AdminSetting.Permanent.CScannerImageArea
            Get
                Return (Me.myScannerImageArea)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CScannerImageArea)
                Me.myScannerImageArea = value
            End Set
        End Property
        ''' <summary>
        ''' Security is handled like every other child here; nothing in this container gives it
        ''' different copy or comparison rules.
        ''' </summary>
        Public Property Security() As Device.AdminSetting.Permanent.CSecurity
            Get
                Return (Me.mySecurity)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CSecurity)
                Me.mySecurity = value
            End Set
        End Property
        Public Property Counter() As Device.AdminSetting.Permanent.CCounter
            Get
                Return (Me.myCounter)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CCounter)
                Me.myCounter = value
            End Set
        End Property
        Public Property Admin() As Device.AdminSetting.Permanent.CAdmin
            Get
                Return (Me.myAdmin)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CAdmin)
                Me.myAdmin = value
            End Set
        End Property
        Public Property Tsi() As Device.AdminSetting.Permanent.CTsi
            Get
                Return (Me.myTsi)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CTsi)
                Me.myTsi = value
            End Set
        End Property
        Public Property WorkingDaySetting() As Device.AdminSetting.Permanent.CWorkingDaySetting
            Get
                Return (Me.myWorkingDaySetting)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CWorkingDaySetting)
                Me.myWorkingDaySetting = value
            End Set
        End Property
        ''' <summary>
        ''' NetworkFaxPermanentInf is distinct from Fax and Ifax above and is copied and compared on
        ''' its own.
        ''' </summary>
        Public Property NetworkFaxPermanentInf() As Device.AdminSetting.Permanent.CNetworkFaxPermanentInf
            Get
                Return (Me.myNetworkFaxPermanentInf)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CNetworkFaxPermanentInf)
                Me.myNetworkFaxPermanentInf = value
            End Set
        End Property
        Public Property ReferLicenceSetting() As Device.AdminSetting.Permanent.CReferLicenceSetting
            Get
                Return (Me.myReferLicenceSetting)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CReferLicenceSetting)
                Me.myReferLicenceSetting = value
            End Set
        End Property
        Public Property AuthDeviceSetting() As Device.AdminSetting.Permanent.CAuthDeviceSetting
            Get
                Return (Me.myAuthDeviceSetting)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CAuthDeviceSetting)
                Me.myAuthDeviceSetting = value
            End Set
        End Property
        Public Property HeaderFooterInf() As Device.AdminSetting.Permanent.CHeaderFooterInf
            Get
                Return (Me.myHeaderFooterInf)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CHeaderFooterInf)
                Me.myHeaderFooterInf = value
            End Set
        End Property
        ''' <summary>
        ''' FileListStamp is the last of the 26 children, so it is also the last step in both Copy
        ''' and Equals.
        ''' </summary>
        Public Property FileListStamp() As Device.AdminSetting.Permanent.CFileListStamp
            Get
                Return (Me.myFileListStamp)
            End Get
            Set(ByVal value As Device.AdminSetting.Permanent.CFileListStamp)
                Me.myFileListStamp = value
            End Set
        End Property
#End Region
#Region "Method"
        ''' <summary>
        ''' Builds an independent-looking container by asking each child for its own Copy. How deep
        ''' each copy goes depends on that child's Copy, not on this method. For example, after
        ''' x.Power = y and c = x.Copy, c.Power holds what y.Copy returned, not the reference stored
        ''' in x.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' Constructing info runs the field initialisers, so 26 default children are created
            ' here; every one is then replaced by the assignments below.
            Dim info As New CDevicePermanentSetting

            ' The assignments run in declaration order. If a child of Me is Nothing, its Copy call
            ' throws. The exception leaves the method, so the partly filled info is never
            ' returned.
            With info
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
                ' FileListStamp is the final assignment; any child added to the class must also be
                ' copied here, or the copy keeps the blank default for it.
                .FileListStamp = Me.FileListStamp.Copy
            End With

            ' Returns the new container; Me is not modified by Copy.
            Return info
        End Function
        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so this runs only when the argument's
        ''' compile-time type is CDevicePermanentSetting. A call through an Object-typed variable
        ''' uses the inherited Equals instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' A Nothing objInfo is not checked, so reading its first member inside this block
            ' throws NullReferenceException.
            With objInfo
                ' Each line delegates to the child's own Equals and returns False at the first
                ' mismatch. If two containers differ only in Counter, the 17 checks from
                ' PrintSetting through Security pass. The method returns False at Counter, the
                ' 18th check, and the 8 children after it are never compared.
                If (Me.PrintSetting.Equals(.PrintSetting) = False) Then Return False
                If (Me.CopySetting.Equals(.CopySetting) = False) Then Return False
                If (Me.Scan.Equals(.Scan) = False) Then Return False
                If (Me.Fax.Equals(.Fax) = False) Then Return False
                If (Me.Ifax.Equals(.Ifax) = False) Then Return False
                If (Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) = False) Then Return False
                If (Me.Panel.Equals(.Panel) = False) Then Return False
                If (Me.Power.Equals(.Power) = False) Then Return False
                If (Me.DateTimeSetting.Equals(.DateTimeSetting) = False) Then Return False
                If (Me.Alert.Equals(.Alert) = False) Then Return False
                If (Me.WeeklyTimer.Equals(.WeeklyTimer) = False) Then Return False
                If (Me.ImageAdjust.Equals(.ImageAdjust) = False) Then Return False
                If (Me.PaperFeedTray.Equals(.PaperFeedTray) = False) Then Return False
                If (Me.CommonPaperHandling.Equals(.CommonPaperHandling) = False) Then Return False
                If (Me.OperationLevel.Equals(.OperationLevel) = False) Then Return False
                If (Me.ScannerImageArea.Equals(.ScannerImageArea) = False) Then Return False
                If (Me.Security.Equals(.Security) = False) Then Return False
                If (Me.Counter.Equals(.Counter) = False) Then Return False
                If (Me.Admin.Equals(.Admin) = False) Then Return False
                If (Me.Tsi.Equals(.Tsi) = False) Then Return False
                If (Me.WorkingDaySetting.Equals(.WorkingDaySetting) = False) Then Return False
                If (Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) = False) Then Return False
                If (Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) = False) Then Return False
                If (Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) = False) Then Return False
                If (Me.HeaderFooterInf.Equals(.HeaderFooterInf) = False) Then Return False
                ' Reaching this last check means all 25 earlier children matched. A Nothing child
                ' on the Me side throws here, as on every line above; a Nothing on the other side
                ' is passed to the child's Equals.
                If (Me.FileListStamp.Equals(.FileListStamp) = False) Then Return False
            End With

            ' True only when all 26 child comparisons succeeded; the order of checks affects how
            ' much work is done but not the result.
            Return True
        End Function
#End Region
    End Class
#End Region

#Region "CInterfaceSetting"
    ''' <summary>
    ''' Same XML namespace as the permanent-setting container, so both serialize into the same
    ''' namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting")> _
    Public Class CInterfaceSetting
#Region "Property"
        ''' <summary>
        ''' The six interface children are created up front, like the permanent settings, so a fresh
        ''' instance has none set to Nothing.
        ''' </summary>
        Private myParallel As Device.AdminSetting.InterfaceSetting.CParallel = New Device.AdminSetting.InterfaceSetting.CParallel
        Private myUSB As Device.AdminSetting.InterfaceSetting.CUSB = New Device.AdminSetting.InterfaceSetting.CUSB
        Private myIEEE1394 As Device.AdminSetting.InterfaceSetting.CIEEE1394 = New Device.AdminSetting.InterfaceSetting.CIEEE1394
        Private myEthernet As Device.AdminSetting.InterfaceSetting.CEthernet = New Device.AdminSetting.InterfaceSetting.CEthernet
        Private myTokenRing As Device.AdminSetting.InterfaceSetting.CTokenRing = New Device.AdminSetting.InterfaceSetting.CTokenRing
        Private myWireless As Device.AdminSetting.InterfaceSetting.CWireless = New Device.AdminSetting.InterfaceSetting.CWireless

        ''' <summary>
        ''' Same property pattern as above: the getter hands out the stored reference, and the
        ''' setter replaces it unchecked.
        ''' </summary>
        Public Property Parallel() As Device.AdminSetting.InterfaceSetting.CParallel
            Get
                Return (Me.myParallel)
            End Get
            Set(ByVal value As Device.AdminSetting.InterfaceSetting.CParallel)
                Me.myParallel = value
            End Set
        End Property
        Public Property USB() As Device.AdminSetting.InterfaceSetting.CUSB
            Get
                Return (Me.myUSB)
            End Get
            Set(ByVal value As Device.AdminSetting.InterfaceSetting.CUSB)
                Me.myUSB = value
            End Set
        End Property
        Public Property IEEE1394() As Device.AdminSetting.InterfaceSetting.CIEEE1394
            Get
                Return (Me.myIEEE1394)
            End Get
            Set(ByVal value As Device.AdminSetting.InterfaceSetting.CIEEE1394)
                Me.myIEEE1394 = value
            End Set
        End Property
        ''' <summary>
        ''' Ethernet, TokenRing and Wireless are separate children, each copied and compared
        ''' independently of the others.
        ''' </summary>
        Public Property Ethernet() As Device.AdminSetting.InterfaceSetting.CEthernet
            Get
                Return (Me.myEthernet)
            End Get
            Set(ByVal value As Device.AdminSetting.InterfaceSetting.CEthernet)
                Me.myEthernet = value
            End Set
        End Property
        Public Property TokenRing() As Device.AdminSetting.InterfaceSetting.CTokenRing
            Get
                Return (Me.myTokenRing)
            End Get
            Set(ByVal value As Device.AdminSetting.InterfaceSetting.CTokenRing)
                Me.myTokenRing = value
            End Set
        End Property
        Public Property Wireless() As Device.AdminSetting.InterfaceSetting.CWireless
            Get
                Return (Me.myWireless)
            End Get
            Set(ByVal value As Device.AdminSetting.InterfaceSetting.CWireless)
                Me.myWireless = value
            End Set
        End Property
#End Region
#Region "Method"
        ''' <summary>
        ''' Builds a new interface container from each child's own Copy result, in the same order as
        ''' the properties.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting
            ' The six default children created by this constructor are all replaced by the
            ' assignments that follow.
            Dim info As New CInterfaceSetting

            With info
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                ' Wireless is the last of the six; a new interface child must be added here as
                ' well, or the copy keeps its default.
                .Wireless = Me.Wireless.Copy
            End With

            ' The source object is left as it was.
            Return info
        End Function
        ''' <summary>
        ''' Typed overload of Equals, chosen only when the argument is statically a
        ''' CInterfaceSetting. A Nothing argument throws on the first member read.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                ' Compares children in declaration order and stops at the first one whose Equals
                ' fails. If only USB differs, Parallel is checked, USB returns False, and the last
                ' four children are skipped.
                If (Me.Parallel.Equals(.Parallel) = False) Then Return False
                If (Me.USB.Equals(.USB) = False) Then Return False
                If (Me.IEEE1394.Equals(.IEEE1394) = False) Then Return False
                If (Me.Ethernet.Equals(.Ethernet) = False) Then Return False
                If (Me.TokenRing.Equals(.TokenRing) = False) Then Return False
                ' Wireless is the final check; a child left out of this list never affects the
                ' result.
                If (Me.Wireless.Equals(.Wireless) = False) Then Return False
            End With

            ' Reached only when all six interface children compared equal.
            Return True
        End Function
#End Region
    End Class
#End Region

End Namespace
