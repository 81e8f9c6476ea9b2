' Holds a device's permanent settings as one object made of 29 parts from the Permanent namespace,
' each kept in a private field behind a read/write property. The constructor fills every field
' with a new part, so a new instance has no empty slots. Copy builds a new aggregate and replaces
' each of its parts with the result of that part's own Copy. Equals walks the same parts in the
' same order and passes each comparison to the part's own Equals. Both Copy and Equals use every
' part, so they depend on all 29 properties holding an object.
Namespace AdminSetting
    '****************************************************************************
    ' <clsName>            CDevicePermanentSetting             </clsName>
    ' <summary>            The instance of the class of the permanent setting information 
    '                      </summary>
    ' <createData>         2008.03.14                          </createData>
    ' <updateData>         2008.03.14                          </updateData>
    ' <remarks>            
    ' </remarks>
    '****************************************************************************
    Public Class CDevicePermanentSetting
        ''' <summary>
        ''' One field per setting group. The same 29 groups appear in this order in the properties,
        ''' the constructor, Copy and Equals. A group added here must be added to all of them.
        ''' Otherwise Copy leaves it at the constructor's default and Equals never looks at it.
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
        Private myBox As Permanent.CBox
        Private myCustomPaper As Permanent.CCustomPaper
        Private myUbiquitousPrintSetting As Permanent.CUbiquitousPrintSetting

        '<summary>Printsetting</summary> 
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                ' Returns the stored part as it is, with no copy and no null check. If the part is
                ' a reference type, changes made through the returned object show up in this
                ' aggregate, so use Copy to get a separate instance.
                Return Me.myPrintSetting
            End Get
            Set(ByVal Value As Permanent.CPrintSetting)
                ' Stores the value as given, and Nothing is accepted. A part set to Nothing makes
                ' Copy and Equals throw NullReferenceException when they reach it.
                Me.myPrintSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Like every property after it, this one passes straight through to its field with no
        ''' validation, so the getter and setter rules noted on PrintSetting apply here too.
        ''' </summary>
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return Me.myCopySetting
            End Get
            Set(ByVal Value As Permanent.CCopySetting)
                Me.myCopySetting = Value
            End Set
        End Property

        Public Property Scan() As Permanent.CScan
            Get
                Return Me.myScan
            End Get
            Set(ByVal Value As Permanent.CScan)
                Me.myScan = Value
            End Set
        End Property

        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return Me.myFax
            End Get
            Set(ByVal Value As Permanent.CPermanentFax)
                Me.myFax = Value
            End Set
        End Property

        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return Me.myIfax
            End Get
            Set(ByVal Value As Permanent.CPermanentIfax)
                Me.myIfax = Value
            End Set
        End Property

        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return Me.mySystemPermanentSetting
            End Get
            Set(ByVal Value As Permanent.CSystemPermanentSetting)
                Me.mySystemPermanentSetting = Value
            End Set
        End Property

        Public Property Panel() As Permanent.CPanel
            Get
                Return Me.myPanel
            End Get
            Set(ByVal Value As Permanent.CPanel)
                Me.myPanel = Value
            End Set
        End Property

        Public Property Power() As Permanent.CPower
            Get
                Return Me.myPower
            End Get
            Set(ByVal Value As Permanent.CPower)
                Me.myPower = Value
            End Set
        End Property

        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return Me.myDateTimeSetting
            End Get
            Set(ByVal Value As Permanent.CDateTimeSetting)
                Me.myDateTimeSetting = Value
            End Set
        End Property

        Public Property Alert() As Permanent.CAlert
            Get
                Return Me.myAlert
            End Get
            Set(ByVal Value As Permanent.CAlert)
                Me.myAlert = Value
            End Set
        End Property

        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return Me.myWeeklyTimer
            End Get
            Set(ByVal Value As Permanent.CWeeklyTimer)
                Me.myWeeklyTimer = Value
            End Set
        End Property

        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return Me.myImageAdjust
            End Get
            Set(ByVal Value As Permanent.CPermanentImageAdjust)
                Me.myImageAdjust = Value
            End Set
        End Property

        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return Me.myPaperFeedTray
            End Get
            Set(ByVal Value As Permanent.CPaperFeedTray)
                Me.myPaperFeedTray = Value
            End Set
        End Property

        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return Me.myCommonPaperHandling
            End Get
            Set(ByVal Value As Permanent.CCommonPaperHandling)
                Me.myCommonPaperHandling = Value
            End Set
        End Property

        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return Me.myOperationLevel
            End Get
            Set(ByVal Value As Permanent.COperationLevel)
                Me.myOperationLevel = Value
            End Set
        End Property

        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return Me.myScannerImageArea
            End Get
            Set(ByVal Value As Permanent.CScannerImageArea)
                Me.myScannerImageArea = Value
            End Set
        End Property

        Public Property Security() As Permanent.CSecurity
            Get
                Return Me.mySecurity
            End Get
            Set(ByVal Value As Permanent.CSecurity)
                Me.mySecurity = Value
            End Set
        End Property

        Public Property Counter() As Permanent.CCounter
            Get
                Return Me.myCounter
            End Get
            Set(ByVal Value As Permanent.CCounter)
                Me.myCounter = Value
            End Set
        End Property

        Public Property Admin() As Permanent.CAdmin
            Get
                Return Me.myAdmin
            End Get
            Set(ByVal Value As Permanent.CAdmin)
                Me.myAdmin = Value
            End Set
        End Property

        Public Property Tsi() As Permanent.CTsi
            Get
                Return Me.myTsi
            End Get
            Set(ByVal Value As Permanent.CTsi)
                Me.myTsi = Value
            End Set
        End Property

        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return Me.myWorkingDaySetting
            End Get
            Set(ByVal Value As Permanent.CWorkingDaySetting)
                Me.myWorkingDaySetting = Value
            End Set
        End Property

        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return Me.myNetworkFaxPermanentInf
            End Get
            Set(ByVal Value As Permanent.CNetworkFaxPermanentInf)
                Me.myNetworkFaxPermanentInf = Value
            End Set
        End Property

        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return Me.myReferLicenceSetting
            End Get
            Set(ByVal Value As Permanent.CReferLicenceSetting)
                Me.myReferLicenceSetting = Value
            End Set
        End Property

        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return Me.myAuthDeviceSetting
            End Get
            Set(ByVal Value As Permanent.CAuthDeviceSetting)
                Me.myAuthDeviceSetting = Value
            End Set
        End Property

        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return Me.myHeaderFooterInf
            End Get
            Set(ByVal Value As Permanent.CHeaderFooterInf)
                Me.myHeaderFooterInf = Value
            End Set
        End Property

        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return Me.myFileListStamp
            End Get
            Set(ByVal Value As Permanent.CFileListStamp)
                Me.myFileListStamp = Value
            End Set
        End Property

        Public Property Box() As Permanent.CBox
            Get
                Return Me.myBox
            End Get
            Set(ByVal Value As Permanent.CBox)
                Me.myBox = Value
            End Set
        End Property

        Public Property CustomPaper() As Permanent.CCustomPaper
            Get
                Return Me.myCustomPaper
            End Get
            Set(ByVal Value As Permanent.CCustomPaper)
                Me.myCustomPaper = Value
            End Set
        End Property

        Public Property UbiquitousPrintSetting() As Permanent.CUbiquitousPrintSetting
            Get
                ' Getters are also how Copy and Equals reach the parts of Me and of the other
                ' object. Each part is read through its property, not its field.
                Return Me.myUbiquitousPrintSetting
            End Get
            Set(ByVal value As Permanent.CUbiquitousPrintSetting)
                ' Copy depends on this setter. It assigns the copied part to the new aggregate,
                ' replacing the instance the constructor created.
                Me.myUbiquitousPrintSetting = value
            End Set
        End Property

        '<summary>constructor</summary> 
        Public Sub New()
            ' Each part is created with its parameterless constructor. A new aggregate can then be
            ' read, copied or compared at once without null checks, and that includes the
            ' temporary one Copy starts from.
            Me.myPrintSetting = New Permanent.CPrintSetting
            Me.myCopySetting = New Permanent.CCopySetting
            Me.myScan = New Permanent.CScan
            Me.myFax = New Permanent.CPermanentFax
            Me.myIfax = New Permanent.CPermanentIfax
            Me.mySystemPermanentSetting = New Permanent.CSystemPermanentSetting
            Me.myPanel = New Permanent.CPanel
            Me.myPower = New Permanent.CPower
            Me.myDateTimeSetting = New Permanent.CDateTimeSetting
            Me.myAlert = New Permanent.CAlert
            Me.myWeeklyTimer = New Permanent.CWeeklyTimer
            Me.myImageAdjust = New Permanent.CPermanentImageAdjust
            Me.myPaperFeedTray = New Permanent.CPaperFeedTray
            Me.myCommonPaperHandling = New Permanent.CCommonPaperHandling
            Me.myOperationLevel = New Permanent.COperationLevel
            Me.myScannerImageArea = New Permanent.CScannerImageArea
            Me.mySecurity = New Permanent.CSecurity
            Me.myCounter = New Permanent.CCounter
            Me.myAdmin = New Permanent.CAdmin
            Me.myTsi = New Permanent.CTsi
            ' The empty parentheses on some of these New expressions change nothing. With or
            ' without them, the same parameterless constructor runs.
            Me.myWorkingDaySetting = New Permanent.CWorkingDaySetting()
            Me.myNetworkFaxPermanentInf = New Permanent.CNetworkFaxPermanentInf
            Me.myReferLicenceSetting = New Permanent.CReferLicenceSetting
            Me.myAuthDeviceSetting = New Permanent.CAuthDeviceSetting
            Me.myHeaderFooterInf = New Permanent.CHeaderFooterInf()
            Me.myFileListStamp = New Permanent.CFileListStamp()
            Me.myBox = New Permanent.CBox
            Me.myCustomPaper = New Permanent.CCustomPaper()
            ' After this line all 29 fields are set. A part added to the class but not created
            ' here stays Nothing, and Copy and Equals then throw on it.
            Me.myUbiquitousPrintSetting = New Permanent.CUbiquitousPrintSetting()
        End Sub

        '<summary>copy</summary> 
        Public Function Copy() As CDevicePermanentSetting
            ' New runs the constructor, so destObj briefly holds 29 default parts. Each one is
            ' replaced below, so the constructor's defaults never reach the result.
            Dim destObj As New CDevicePermanentSetting

            With destObj
                ' Each right-hand side calls the part's own Copy, so how deep the copy goes is
                ' decided by the part classes, not here. A part that is Nothing in Me throws at
                ' its line.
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
                ' Copy() with parentheses and Copy without them are the same call in VB.
                .WorkingDaySetting = Me.WorkingDaySetting.Copy()
                .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy
                .ReferLicenceSetting = Me.ReferLicenceSetting.Copy
                .AuthDeviceSetting = Me.AuthDeviceSetting.Copy
                .HeaderFooterInf = Me.HeaderFooterInf.Copy()
                .FileListStamp = Me.FileListStamp.Copy()
                .Box = Me.Box.Copy()
                .CustomPaper = Me.CustomPaper.Copy()
                ' The last assignment matches the last field. The assignments are independent of
                ' one another, so their order only decides which part's Copy runs first.
                .UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy()
            End With

            ' destObj is returned only after all 29 part copies succeed. If any part's Copy
            ' throws, the exception propagates and no half-filled aggregate is returned.
            Return destObj
        End Function

        '<summary>compare the object</summary> 
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' The With block reads each part from objInfo. If objInfo is Nothing, the first member
            ' access throws NullReferenceException instead of returning False.
            With objInfo
                ' Parts are compared in field order, and the first mismatch returns False at once,
                ' so the later parts' Equals is never called. For example, if only the Fax
                ' settings differ, the walk stops at the fourth check and never compares Ifax or
                ' anything after it.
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
                ' A part left out of this list can never change the result. Two aggregates that
                ' differ only in such a part would compare equal.
                If Not Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) Then Return False

            End With
            ' Reached only when all 29 part comparisons return True, so equality means exactly
            ' what the part classes define. This method takes a CDevicePermanentSetting and does
            ' not override Object.Equals, so a call made through a reference typed as Object does
            ' not reach it.
            Return True
        End Function

    End Class

End Namespace
