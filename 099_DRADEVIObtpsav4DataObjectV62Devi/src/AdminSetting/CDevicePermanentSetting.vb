' Holds one complete set of a device's permanent settings as 29 separate setting objects, covering
' print, copy, fax, power, security, counters, custom paper and more. The constructor gives every
' member a new default object, so a new instance starts with all 29 members assigned. Copy builds
' a second instance and replaces each member with that member's own Copy. Equals walks the same 29
' members in the same order, delegates to each member's Equals and returns at the first
' difference. Adding a member therefore needs a field, a property, and matching lines in the
' constructor, Copy and Equals.
Option Explicit On 
Option Strict On

Namespace AdminSetting

    ''' <summary>
    ''' Device permanent setting 
    ''' </summary>
    Public Class CDevicePermanentSetting
        ''' <summary>PrintSetting</summary>
        Private myPrintSetting As Permanent.CPrintSetting
        ''' <summary>PrintSetting</summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                ' The getter hands back the stored member as it is, with no defaulting or
                ' validation.
                Return myPrintSetting
            End Get
            Set(ByVal Value As Permanent.CPrintSetting)
                ' The setter accepts any value, Nothing included, without a check, while Copy and
                ' Equals below call methods on every member with no check for Nothing.
                myPrintSetting = Value
            End Set
        End Property
        ''' <summary>CopySetting</summary>
        Private myCopySetting As Permanent.CCopySetting
        ''' <summary>CopySetting</summary>
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal Value As Permanent.CCopySetting)
                myCopySetting = Value
            End Set
        End Property
        ''' <summary>Scan</summary>
        Private myScan As Permanent.CScan
        ''' <summary>Scan</summary>
        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal Value As Permanent.CScan)
                myScan = Value
            End Set
        End Property
        ''' <summary>Fax</summary>
        Private myFax As Permanent.CPermanentFax
        ''' <summary>Fax</summary>
        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal Value As Permanent.CPermanentFax)
                myFax = Value
            End Set
        End Property
        ''' <summary>IFax</summary>
        Private myIfax As Permanent.CPermanentIfax
        ''' <summary>IFax</summary>
        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal Value As Permanent.CPermanentIfax)
                ' Ifax is kept apart from Fax and NetworkFaxPermanentInf; each of the three is
                ' created, copied and compared on its own.
                myIfax = Value
            End Set
        End Property
        ''' <summary>SystemPermanentSetting</summary>
        Private mySystemPermanentSetting As Permanent.CSystemPermanentSetting
        ''' <summary>SystemPermanentSetting</summary>
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal Value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = Value
            End Set
        End Property
        ''' <summary>Panel</summary>
        Private myPanel As Permanent.CPanel
        ''' <summary>Panel</summary>
        Public Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal Value As Permanent.CPanel)
                myPanel = Value
            End Set
        End Property
        ''' <summary>Power</summary>
        Private myPower As Permanent.CPower
        ''' <summary>Power</summary>
        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal Value As Permanent.CPower)
                myPower = Value
            End Set
        End Property
        ''' <summary>DateTimeSetting</summary>
        Private myDateTimeSetting As Permanent.CDateTimeSetting
        ''' <summary>DateTimeSetting</summary>
        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal Value As Permanent.CDateTimeSetting)
                myDateTimeSetting = Value
            End Set
        End Property
        ''' <summary>Alert</summary>
        Private myAlert As Permanent.CAlert
        ''' <summary>Alert</summary>
        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal Value As Permanent.CAlert)
                myAlert = Value
            End Set
        End Property
        ''' <summary>WeeklyTimer</summary>
        Private myWeeklyTimer As Permanent.CWeeklyTimer
        ''' <summary>WeeklyTimer</summary>
        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal Value As Permanent.CWeeklyTimer)
                myWeeklyTimer = Value
            End Set
        End Property
        ''' <summary>ImageAdjust</summary>
        Private myImageAdjust As Permanent.CPermanentImageAdjust
        ''' <summary>ImageAdjust</summary>
        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal Value As Permanent.CPermanentImageAdjust)
                myImageAdjust = Value
            End Set
        End Property
        ''' <summary>Paper Feed Tray</summary>
        Private myPaperFeedTray As Permanent.CPaperFeedTray
        ''' <summary>Paper Feed Tray</summary>
        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal Value As Permanent.CPaperFeedTray)
                myPaperFeedTray = Value
            End Set
        End Property
        ''' <summary>Common Paper Handling</summary>
        Private myCommonPaperHandling As Permanent.CCommonPaperHandling
        ''' <summary>Common Paper Handling</summary>
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal Value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = Value
            End Set
        End Property
        ''' <summary>OperationLevel</summary>
        Private myOperationLevel As Permanent.COperationLevel
        ''' <summary>OperationLevel</summary>
        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal Value As Permanent.COperationLevel)
                myOperationLevel = Value
            End Set
        End Property
        ''' <summary>ScannerImageArea</summary>
        Private myScannerImageArea As Permanent.CScannerImageArea
        ''' <summary>ScannerImageArea</summary>
        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal Value As Permanent.CScannerImageArea)
                myScannerImageArea = Value
            End Set
        End Property
        ''' <summary>Security</summary>
        Private mySecurity As Permanent.CSecurity
        ''' <summary>Security</summary>
        Public Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal Value As Permanent.CSecurity)
                mySecurity = Value
            End Set
        End Property
        ''' <summary>Counter</summary>
        Private myCounter As Permanent.CCounter
        ''' <summary>Counter</summary>
        Public Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal Value As Permanent.CCounter)
                myCounter = Value
            End Set
        End Property
        ''' <summary>Admin</summary>
        Private myAdmin As Permanent.CAdmin
        ''' <summary>Admin</summary>
        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal Value As Permanent.CAdmin)
                myAdmin = Value
            End Set
        End Property
        ''' <summary>Tsi</summary>
        Private myTsi As Permanent.CTsi
        ''' <summary>Tsi</summary>
        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal Value As Permanent.CTsi)
                myTsi = Value
            End Set
        End Property
        ''' <summary>workingDaySetting</summary>
        Private myWorkingDaySetting As Permanent.CWorkingDaySetting
        ''' <summary>workingDaySetting</summary>
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal Value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = Value
            End Set
        End Property
        ''' <summary>Network Fax Permanent Infomation</summary>
        Private myNetworkFaxPermanentInf As Permanent.CNetworkFaxPermanentInf
        ''' <summary>Network Fax Permanent Infomation</summary>
        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal Value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = Value
            End Set
        End Property
        ''' <summary>ReferLicenceSetting</summary>
        Private myReferLicenceSetting As Permanent.CReferLicenceSetting
        ''' <summary>ReferLicenceSetting</summary>
        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal Value As Permanent.CReferLicenceSetting)
                myReferLicenceSetting = Value
            End Set
        End Property
        ''' <summary>AuthDeviceSetting</summary>
        Private myAuthDeviceSetting As Permanent.CAuthDeviceSetting
        ''' <summary>AuthDeviceSetting</summary>
        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal Value As Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = Value
            End Set
        End Property
        ''' <summary>HeaderFooterInf</summary>
        Private myHeaderFooterInf As Permanent.CHeaderFooterInf
        ''' <summary>HeaderFooterInf</summary>
        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal Value As Permanent.CHeaderFooterInf)
                myHeaderFooterInf = Value
            End Set
        End Property
        ''' <summary>FileListStamp</summary>
        Private myFileListStamp As Permanent.CFileListStamp
        ''' <summary>FileListStamp</summary>
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal Value As Permanent.CFileListStamp)
                myFileListStamp = Value
            End Set
        End Property
        ''' <summary>Personal box </summary>
        Private myBox As Permanent.CBox
        ''' <summary>Personal box </summary>
        Public Property Box() As Permanent.CBox
            Get
                Return myBox
            End Get
            Set(ByVal Value As Permanent.CBox)
                myBox = Value
            End Set
        End Property
        ''' <summary>CustomPaper </summary>
        Private myCustomPaper As Permanent.CCustomPaper
        ''' <summary>CustomPaper </summary>
        Public Property CustomPaper() As Permanent.CCustomPaper
            Get
                Return myCustomPaper
            End Get
            Set(ByVal Value As Permanent.CCustomPaper)
                myCustomPaper = Value
            End Set
        End Property
        ''' <summary>UbiquitousPrintSetting</summary>
        Private myUbiquitousPrintSetting As Permanent.CUbiquitousPrintSetting
        ''' <summary>UbiquitousPrintSetting</summary>
        Public Property UbiquitousPrintSetting() As Permanent.CUbiquitousPrintSetting
            Get
                Return myUbiquitousPrintSetting
            End Get
            Set(ByVal Value As Permanent.CUbiquitousPrintSetting)
                ' Each of the 29 properties follows this pattern, and each must also appear in the
                ' constructor, Copy and Equals. Otherwise that member stays at its default in
                ' copies and has no effect on comparisons.
                myUbiquitousPrintSetting = Value
            End Set
        End Property

        ''' <summary>
        '''   Constructor
        ''' </summary>
        Public Sub New()
            ' Creating every member here means a new instance, and the instance that Copy builds,
            ' starts with all members assigned before Copy or Equals touches them.
            myPrintSetting = New Permanent.CPrintSetting()
            myCopySetting = New Permanent.CCopySetting()
            myScan = New Permanent.CScan()
            myFax = New Permanent.CPermanentFax()
            myIfax = New Permanent.CPermanentIfax()
            mySystemPermanentSetting = New Permanent.CSystemPermanentSetting()
            myPanel = New Permanent.CPanel()
            myPower = New Permanent.CPower()
            myDateTimeSetting = New Permanent.CDateTimeSetting()
            myAlert = New Permanent.CAlert()
            myWeeklyTimer = New Permanent.CWeeklyTimer()
            myImageAdjust = New Permanent.CPermanentImageAdjust()
            myPaperFeedTray = New Permanent.CPaperFeedTray()
            myCommonPaperHandling = New Permanent.CCommonPaperHandling()
            myOperationLevel = New Permanent.COperationLevel()
            myScannerImageArea = New Permanent.CScannerImageArea()
            mySecurity = New Permanent.CSecurity()
            myCounter = New Permanent.CCounter()
            myAdmin = New Permanent.CAdmin()
            myTsi = New Permanent.CTsi()
            myWorkingDaySetting = New Permanent.CWorkingDaySetting()
            myNetworkFaxPermanentInf = New Permanent.CNetworkFaxPermanentInf()
            myReferLicenceSetting = New Permanent.CReferLicenceSetting()
            myAuthDeviceSetting = New Permanent.CAuthDeviceSetting()
            myHeaderFooterInf = New Permanent.CHeaderFooterInf()
            myFileListStamp = New Permanent.CFileListStamp()
            myBox = New Permanent.CBox()
            myCustomPaper = New Permanent.CCustomPaper()
            ' The order of members here matches the order in Copy and Equals, which keeps the
            ' three lists easy to check against one another.
            myUbiquitousPrintSetting = New Permanent.CUbiquitousPrintSetting()
        End Sub

        ''' <summary>
        '''  Object copy and return new object
        ''' </summary>
        ''' <returns name="objInfo">Copy object</returns>
        Public Function Copy() As CDevicePermanentSetting
            ' Constructing objInfo first fills it with 29 default members, and each is replaced
            ' below, so those defaults serve only as placeholders.
            Dim objInfo As New CDevicePermanentSetting()
            With objInfo
                ' Inside the With block only the dotted names refer to objInfo, and bare names
                ' read this instance. How deep each member is copied is decided by that member's
                ' own Copy. The parentheses in .PrintSetting() do not change the assignment.
                .PrintSetting() = PrintSetting.Copy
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
                ' Me.Box reads the same member a bare Box would, because With affects only names
                ' that start with a dot.
                .Box = Me.Box.Copy
                .CustomPaper = CustomPaper.Copy
                ' A member missing from this list would keep objInfo's constructor default rather
                ' than a copy of this instance's value.
                .UbiquitousPrintSetting = UbiquitousPrintSetting.Copy
            End With

            ' Calling Equals on the returned object with this instance as argument returns True
            ' only when every member's Copy yields a value that the same member's Equals accepts,
            ' so a member type's Copy and Equals must agree.
            Return objInfo
        End Function

        ''' <summary>
        '''   Equals
        ''' </summary>
        ''' <param name="objInfo">Compare object</param>
        ''' <returns>
        ''' <para>True:equals</para>
        ''' <para>False:not equals</para>
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' The method is declared Overloads rather than Overrides, so it is chosen only when
            ' the argument's compile-time type is CDevicePermanentSetting; a call through an
            ' Object-typed reference uses the inherited Equals instead. objInfo is read on the
            ' first check, so it must hold an object.
            With objInfo
                ' Each check calls this instance's member's Equals with the matching member of
                ' objInfo, so the comparison rule for a member is whatever that member's Equals
                ' defines.
                If Not PrintSetting.Equals(.PrintSetting) Then
                    Return False
                End If

                If Not CopySetting.Equals(.CopySetting) Then
                    Return False
                End If

                If Not Scan.Equals(.Scan) Then
                    Return False
                End If

                ' Worked case: if the two settings differ only in Fax, the first three checks
                ' pass, this one returns False, and the remaining 25 members are never compared.
                If Not Fax.Equals(.Fax) Then
                    Return False
                End If

                If Not Ifax.Equals(.Ifax) Then
                    Return False
                End If

                If Not SystemPermanentSetting.Equals(.SystemPermanentSetting) Then
                    Return False
                End If

                If Not Panel.Equals(.Panel) Then
                    Return False
                End If

                If Not Power.Equals(.Power) Then
                    Return False
                End If

                If Not DateTimeSetting.Equals(.DateTimeSetting) Then
                    Return False
                End If

                If Not Alert.Equals(.Alert) Then
                    Return False
                End If

                If Not WeeklyTimer.Equals(.WeeklyTimer) Then
                    Return False
                End If

                If Not ImageAdjust.Equals(.ImageAdjust) Then
                    Return False
                End If

                If Not PaperFeedTray.Equals(.PaperFeedTray) Then
                    Return False
                End If

                If Not CommonPaperHandling.Equals(.CommonPaperHandling) Then
                    Return False
                End If

                If Not OperationLevel.Equals(.OperationLevel) Then
                    Return False
                End If

                If Not ScannerImageArea.Equals(.ScannerImageArea) Then
                    Return False
                End If

                If Not Security.Equals(.Security) Then
                    Return False
                End If

                If Not Counter.Equals(.Counter) Then
                    Return False
                End If

                If Not Admin.Equals(.Admin) Then
                    Return False
                End If

                If Not Tsi.Equals(.Tsi) Then
                    Return False
                End If

                If Not WorkingDaySetting.Equals(.WorkingDaySetting) Then
                    Return False
                End If

                If Not NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then
                    Return False
                End If

                If Not ReferLicenceSetting.Equals(.ReferLicenceSetting) Then
                    Return False
                End If

                If Not AuthDeviceSetting.Equals(.AuthDeviceSetting) Then
                    Return False
                End If

                If Not HeaderFooterInf.Equals(.HeaderFooterInf) Then
                    Return False
                End If

                If Not FileListStamp.Equals(.FileListStamp) Then
                    Return False
                End If

                ' Me.Box is this instance's member and .Box is objInfo's; the Me qualifier changes
                ' nothing here.
                If Not Me.Box.Equals(.Box) Then
                    Return False
                End If

                If Not CustomPaper.Equals(.CustomPaper) Then
                    Return False
                End If

                ' A member left out of these checks would never affect the result.
                If Not UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) Then
                    Return False
                End If

            End With
            ' Reached only when all 29 member comparisons have succeeded.
            Return True
        End Function

    End Class

End Namespace
