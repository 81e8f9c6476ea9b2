' Groups the device's permanent settings into one object holding 29 child setting objects, one per
' area such as print, copy, scan, fax, power, security and paper handling. The constructor fills
' every child with a fresh default instance, so a new object starts with no empty slot. Copy
' builds another instance and replaces each child with what that child's own Copy returns. Equals
' walks the same children in the same order, hands each comparison to the child's Equals, and
' stops at the first mismatch. The properties are plain get/set pairs over private fields, so the
' constructor, Copy and Equals carry all the behaviour.
Namespace AdminSetting
    ''' <summary>
    ''' Adding a setting area means changing four places together: a field with its property, a line
    ''' in New, a line in Copy and a line in Equals.
    ''' </summary>
    Public Class CDevicePermanentSetting

        ''' <summary>
        ''' New is the only code that assigns the backing fields directly; Copy, Equals and callers
        ''' reach them through the matching property.
        ''' </summary>
        Private myPrintSetting As Permanent.CPrintSetting
        ''' <summary>
        ''' Like every property in this class, a plain pass-through to its field with no validation
        ''' or side effect.
        ''' </summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal value As Permanent.CPrintSetting)
                ' The setter stores whatever it is given with no check. A caller can therefore
                ' swap in Nothing, and Copy and Equals call into every child with no Nothing
                ' check.
                myPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Declared with Dim instead of Private, which inside a class still means private access,
        ''' so it behaves like the other backing fields.
        ''' </summary>
        Dim myCopySetting As Permanent.CCopySetting
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal value As Permanent.CCopySetting)
                myCopySetting = value
            End Set
        End Property

        Private myScan As Permanent.CScan
        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal value As Permanent.CScan)
                myScan = value
            End Set
        End Property

        Private myFax As Permanent.CPermanentFax
        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal value As Permanent.CPermanentFax)
                myFax = value
            End Set
        End Property
        Private myIfax As Permanent.CPermanentIfax
        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As Permanent.CPermanentIfax)
                myIfax = value
            End Set
        End Property

        Private mySystemPermanentSetting As Permanent.CSystemPermanentSetting
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
        End Property

        Private myPanel As Permanent.CPanel
        Public Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal value As Permanent.CPanel)
                myPanel = value
            End Set
        End Property

        Private myPower As Permanent.CPower
        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal value As Permanent.CPower)
                myPower = value
            End Set
        End Property

        Private myDateTimeSetting As Permanent.CDateTimeSetting
        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal value As Permanent.CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property

        Private myAlert As Permanent.CAlert
        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As Permanent.CAlert)
                myAlert = value
            End Set
        End Property

        Private myWeeklyTimer As Permanent.CWeeklyTimer
        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As Permanent.CWeeklyTimer)
                myWeeklyTimer = value
            End Set
        End Property

        Private myImageAdjust As Permanent.CPermanentImageAdjust
        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As Permanent.CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property

        Private myPaperFeedTray As Permanent.CPaperFeedTray
        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As Permanent.CPaperFeedTray)
                myPaperFeedTray = value
            End Set
        End Property

        Private myCommonPaperHandling As Permanent.CCommonPaperHandling
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property

        Private myOperationLevel As Permanent.COperationLevel
        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As Permanent.COperationLevel)
                myOperationLevel = value
            End Set
        End Property

        Private myScannerImageArea As Permanent.CScannerImageArea
        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As Permanent.CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property

        Private mySecurity As Permanent.CSecurity
        Public Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal value As Permanent.CSecurity)
                mySecurity = value
            End Set
        End Property

        Private myCounter As Permanent.CCounter
        Public Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal value As Permanent.CCounter)
                myCounter = value
            End Set
        End Property

        Private myAdmin As Permanent.CAdmin
        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As Permanent.CAdmin)
                myAdmin = value
            End Set
        End Property

        Private myTsi As Permanent.CTsi
        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As Permanent.CTsi)
                myTsi = value
            End Set
        End Property

        Private myWorkingDaySetting As Permanent.CWorkingDaySetting
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property

        Private myNetworkFaxPermanentInf As Permanent.CNetworkFaxPermanentInf
        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property

        Private myReferLicenceSetting As Permanent.CReferLicenceSetting
        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As Permanent.CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property

        Private myAuthDeviceSetting As Permanent.CAuthDeviceSetting
        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property

        Private myHeaderFooterInf As Permanent.CHeaderFooterInf
        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As Permanent.CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property

        Private myFileListStamp As Permanent.CFileListStamp
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As Permanent.CFileListStamp)
                myFileListStamp = value
            End Set
        End Property

        Private myBox As Permanent.CBox
        Public Property Box() As Permanent.CBox
            Get
                Return myBox
            End Get
            Set(ByVal value As Permanent.CBox)
                myBox = value
            End Set
        End Property

        Private myCustomPaper As Permanent.CCustomPaper
        Public Property CustomPaper() As Permanent.CCustomPaper
            Get
                Return myCustomPaper
            End Get
            Set(ByVal value As Permanent.CCustomPaper)
                myCustomPaper = value
            End Set
        End Property

        Private myUbiquitousPrintSetting As Permanent.CUbiquitousPrintSetting
        Public Property UbiquitousPrintSetting() As Permanent.CUbiquitousPrintSetting
            Get
                Return myUbiquitousPrintSetting
            End Get
            Set(ByVal value As Permanent.CUbiquitousPrintSetting)
                myUbiquitousPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Every child is created here so that Copy and Equals, which call into each child with no
        ''' Nothing check, work on a freshly built object, and so callers can read any property
        ''' without testing for Nothing.
        ''' </summary>
        Public Sub New()
            ' Assigns the fields directly instead of going through the properties; the setters
            ' only store the value, so the result is the same.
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
            myBox = New Permanent.CBox
            myCustomPaper = New Permanent.CCustomPaper
            ' New, Copy and Equals list the children in the same order as the property
            ' declarations, so the lists can be compared line by line when an area is added.
            myUbiquitousPrintSetting = New Permanent.CUbiquitousPrintSetting
        End Sub

        ''' <summary>
        ''' How deep the copy goes is decided by each child's own Copy; this method only makes sure
        ''' every slot of the new holder receives that result.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' Running New means objNewInfo already holds 29 default children; each one is
            ' overwritten below and the defaults are discarded.
            Dim objNewInfo As New CDevicePermanentSetting
            ' Inside the With block a leading dot names the new object, while bare names such as
            ' PrintSetting read from the source instance. Reversing the two sides would copy the
            ' new object's defaults onto itself.
            With objNewInfo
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
                ' Me.Box and a bare Box name the same property of the source instance here; the Me
                ' qualifier changes nothing.
                .Box = Me.Box.Copy
                .CustomPaper = CustomPaper.Copy
                ' A child not assigned in this block would keep its default from New in the copy
                ' instead of the source's value.
                .UbiquitousPrintSetting = UbiquitousPrintSetting.Copy
            End With
            ' The source instance is not modified; only objNewInfo's children were assigned.
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Overloads adds a typed comparison beside Object.Equals instead of overriding it. A call
        ''' through an Object-typed reference, or from a collection that relies on Object.Equals,
        ''' still gets reference comparison, and GetHashCode is unchanged.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' objInfo must not be Nothing, because the first member access through the With block
            ' would throw.
            With objInfo
                ' Each line compares this side's child with the other side's child through the
                ' child's own Equals. It returns False at the first difference, so later children
                ' are not examined; for example, a Scan mismatch returns before Fax is compared.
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
                If Me.Box.Equals(.Box) = False Then Return False
                If CustomPaper.Equals(.CustomPaper) = False Then Return False
                ' A child that is not listed in this sequence has no effect on the result.
                If UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) = False Then Return False
            End With
            ' Reached only when all 29 child comparisons returned True.
            Return True
        End Function

    End Class
End Namespace
