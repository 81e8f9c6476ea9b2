' Bundles 29 separate settings objects into one object, each kept in its own private field and
' exposed through a read/write property. Every field starts as a fresh default instance, so a
' newly built object has no Nothing members. Copy builds a new object by asking every member for
' its own Copy. Equals walks the same members in the same order, delegating to each member's
' Equals and stopping at the first mismatch. Both methods call into every property without a
' check, so code that assigns Nothing through a setter must put a value back before either is
' called.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent

Namespace AdminSetting
Public Class CDevicePermanentSetting
#Region " Conctructor "
    Public Sub New()
    End Sub
#End Region

#Region " Data fields "
    ''' <summary>
    ''' Each field is created with its default instance when the object is constructed, so the
    ''' getters return a usable object even before any setter runs. Copy and Equals depend on this,
    ''' because they call methods on every member without a Nothing check.
    ''' </summary>
    Private myPrintSetting As CPrintSetting = New CPrintSetting
    Private myCopySetting As CCopySetting = New CCopySetting
    Private myScan As CScan = New CScan
    Private myFax As CPermanentFax = New CPermanentFax
    Private myIfax As CPermanentIfax = New CPermanentIfax
    Private mySystemPermanentSetting As CSystemPermanentSetting = New CSystemPermanentSetting
    Private myPanel As CPanel = New CPanel
    Private myPower As CPower = New CPower
    Private myDateTimeSetting As CDateTimeSetting = New CDateTimeSetting
    Private myAlert As CAlert = New CAlert
    Private myWeeklyTimer As CWeeklyTimer = New CWeeklyTimer
    Private myImageAdjust As CPermanentImageAdjust = New CPermanentImageAdjust
    Private myPaperFeedTray As CPaperFeedTray = New CPaperFeedTray
    Private myCommonPaperHandling As CCommonPaperHandling = New CCommonPaperHandling
    Private myOperationLevel As COperationLevel = New COperationLevel
    Private myScannerImageArea As CScannerImageArea = New CScannerImageArea
    Private mySecurity As CSecurity = New CSecurity
    Private myCounter As CCounter = New CCounter
    Private myAdmin As CAdmin = New CAdmin
    Private myTsi As CTsi = New CTsi
    Private myWorkingDaySetting As CWorkingDaySetting = New CWorkingDaySetting
    Private myNetworkFaxPermanentInf As CNetworkFaxPermanentInf = New CNetworkFaxPermanentInf
    Private myReferLicenceSetting As CReferLicenceSetting = New CReferLicenceSetting
    Private myAuthDeviceSetting As CAuthDeviceSetting = New CAuthDeviceSetting
    Private myHeaderFooterInf As CHeaderFooterInf = New CHeaderFooterInf
    Private myFileListStamp As CFileListStamp = New CFileListStamp
    Private myBox As CBox = New CBox
    Private myCustomPaper As CCustomPaper = New CCustomPaper
    ''' <summary>
    ''' This is the last of the 29 fields. Copy and Equals list the members in this same declaration
    ''' order, which makes it easy to check that none is missing.
    ''' </summary>
    Private myUbiquitousPrintSetting As CUbiquitousPrintSetting = New CUbiquitousPrintSetting

#End Region

#Region " Methods "

    ''' <summary>
    ''' copy this to the target
    ''' </summary>
    ''' <remarks>
    ''' create detail copy function.
    ''' it is not auto-generated function.
    ''' </remarks>
    Public Function Copy() As CDevicePermanentSetting

        ' The object initializer first runs the empty constructor, which builds 29 default
        ' members, and then replaces each one through its setter with the object returned by that
        ' member's own Copy. How independent the result is from this instance depends on what each
        ' member's Copy returns. If any property of this instance is Nothing, the matching Copy
        ' call throws a NullReferenceException and no copy is returned.
        Return New CDevicePermanentSetting With {
           .PrintSetting = PrintSetting.Copy(),
           .CopySetting = CopySetting.Copy(),
           .Scan = Scan.Copy(),
           .Fax = Fax.Copy(),
           .Ifax = Ifax.Copy(),
           .SystemPermanentSetting = SystemPermanentSetting.Copy(),
           .Panel = Panel.Copy(),
           .Power = Power.Copy(),
           .DateTimeSetting = DateTimeSetting.Copy(),
           .Alert = Alert.Copy(),
           .WeeklyTimer = WeeklyTimer.Copy(),
           .ImageAdjust = ImageAdjust.Copy(),
           .PaperFeedTray = PaperFeedTray.Copy(),
           .CommonPaperHandling = CommonPaperHandling.Copy(),
           .OperationLevel = OperationLevel.Copy(),
           .ScannerImageArea = ScannerImageArea.Copy(),
           .Security = Security.Copy(),
           .Counter = Counter.Copy(),
           .Admin = Admin.Copy(),
           .Tsi = Tsi.Copy(),
           .WorkingDaySetting = WorkingDaySetting.Copy(),
           .NetworkFaxPermanentInf = NetworkFaxPermanentInf.Copy(),
           .ReferLicenceSetting = ReferLicenceSetting.Copy(),
           .AuthDeviceSetting = AuthDeviceSetting.Copy(),
           .HeaderFooterInf = HeaderFooterInf.Copy(),
           .FileListStamp = FileListStamp.Copy(),
           .Box = Me.Box.Copy(),
           .CustomPaper = CustomPaper.Copy(),
           .UbiquitousPrintSetting = UbiquitousPrintSetting.Copy()
           }
    End Function

    ''' <summary>
    ''' comparision of the object
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
        ' This Equals takes a CDevicePermanentSetting instead of overriding Object.Equals(Object),
        ' so code holding the instance as Object, including hashed collections, still gets
        ' reference equality. Passing Nothing makes the first member access on objInfo throw a
        ' NullReferenceException.
        With objInfo
            ' The left side of every check is this instance's member and the right side is
            ' objInfo's. A Nothing on the left throws, while a Nothing on the right is handed to
            ' that member's own Equals. The first member that reports a difference ends the method
            ' with False. For example, if PrintSetting, CopySetting and Scan match but Fax
            ' differs, the method returns False at Fax, and Ifax onward is never compared.
            If Not PrintSetting.Equals(.PrintSetting) Then
                Return False
            ElseIf Not CopySetting.Equals(.CopySetting) Then
                Return False
            ElseIf Not Scan.Equals(.Scan) Then
                Return False
            ElseIf Not Fax.Equals(.Fax) Then
                Return False
            ElseIf Not Ifax.Equals(.Ifax) Then
                Return False
            ElseIf Not SystemPermanentSetting.Equals(.SystemPermanentSetting) Then
                Return False
            ElseIf Not Panel.Equals(.Panel) Then
                Return False
            ElseIf Not Power.Equals(.Power) Then
                Return False
            ElseIf Not DateTimeSetting.Equals(.DateTimeSetting) Then
                Return False
            ElseIf Not Alert.Equals(.Alert) Then
                Return False
            ElseIf Not WeeklyTimer.Equals(.WeeklyTimer) Then
                Return False
            ElseIf Not ImageAdjust.Equals(.ImageAdjust) Then
                Return False
            ElseIf Not PaperFeedTray.Equals(.PaperFeedTray) Then
                Return False
            ElseIf Not CommonPaperHandling.Equals(.CommonPaperHandling) Then
                Return False
            ElseIf Not OperationLevel.Equals(.OperationLevel) Then
                Return False
            ElseIf Not ScannerImageArea.Equals(.ScannerImageArea) Then
                Return False
            ElseIf Not Security.Equals(.Security) Then
                Return False
            ElseIf Not Counter.Equals(.Counter) Then
                Return False
            ElseIf Not Admin.Equals(.Admin) Then
                Return False
            ElseIf Not Tsi.Equals(.Tsi) Then
                Return False
            ElseIf Not WorkingDaySetting.Equals(.WorkingDaySetting) Then
                Return False
            ElseIf Not NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then
                Return False
            ElseIf Not ReferLicenceSetting.Equals(.ReferLicenceSetting) Then
                Return False
            ElseIf Not AuthDeviceSetting.Equals(.AuthDeviceSetting) Then
                Return False
            ElseIf Not HeaderFooterInf.Equals(.HeaderFooterInf) Then
                Return False
            ElseIf Not FileListStamp.Equals(.FileListStamp) Then
                Return False
            ElseIf Not Me.Box.Equals(.Box) Then
                Return False
            ElseIf Not CustomPaper.Equals(.CustomPaper) Then
                Return False
            ElseIf Not UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) Then
                Return False
            End If
        End With
        ' This line is reached only when none of the 29 comparisons failed, meaning every member's
        ' Equals returned True.
        Return True
    End Function

#End Region

#Region " Properties "

    ''' <summary>
    ''' Each setter stores the given reference as it is, without copying, so the caller and this
    ''' object then share that member and changes made through either reference are seen by both.
    ''' Assigning Nothing is accepted here but makes Copy and Equals throw.
    ''' </summary>
    Public Property PrintSetting() As CPrintSetting
        Get
            ' The getter returns the stored object itself, not a copy, so changing its members
            ' alters this setting in place and changes what Equals later compares.
            Return myPrintSetting
        End Get
        Set(ByVal Value As CPrintSetting)
            myPrintSetting = Value
        End Set
    End Property

    Public Property CopySetting() As CCopySetting
        Get
            Return myCopySetting
        End Get
        Set(ByVal Value As CCopySetting)
            myCopySetting = Value
        End Set
    End Property

    Public Property Scan() As CScan
        Get
            Return myScan
        End Get
        Set(ByVal Value As CScan)
            myScan = Value
        End Set
    End Property

    Public Property Fax() As CPermanentFax
        Get
            Return myFax
        End Get
        Set(ByVal Value As CPermanentFax)
            myFax = Value
        End Set
    End Property

    Public Property Ifax() As CPermanentIfax
        Get
            Return myIfax
        End Get
        Set(ByVal Value As CPermanentIfax)
            myIfax = Value
        End Set
    End Property
    ''' <summary>
    ''' As with every property in this class, there is no validation or change notification. A new
    ''' value simply replaces the stored reference, and nothing else in the class reacts to it.
    ''' </summary>
    Public Property SystemPermanentSetting() As CSystemPermanentSetting
        Get
            Return mySystemPermanentSetting
        End Get
        Set(ByVal Value As CSystemPermanentSetting)
            mySystemPermanentSetting = Value
        End Set
    End Property

    Public Property Panel() As CPanel
        Get
            Return myPanel
        End Get
        Set(ByVal Value As CPanel)
            myPanel = Value
        End Set
    End Property

    Public Property Power() As CPower
        Get
            Return myPower
        End Get
        Set(ByVal Value As CPower)
            myPower = Value
        End Set
    End Property

    Public Property DateTimeSetting() As CDateTimeSetting
        Get
            Return myDateTimeSetting
        End Get
        Set(ByVal Value As CDateTimeSetting)
            myDateTimeSetting = Value
        End Set
    End Property

    Public Property Alert() As CAlert
        Get
            Return myAlert
        End Get
        Set(ByVal Value As CAlert)
            myAlert = Value
        End Set
    End Property
    Public Property WeeklyTimer() As CWeeklyTimer
        Get
            Return myWeeklyTimer
        End Get
        Set(ByVal Value As CWeeklyTimer)
            myWeeklyTimer = Value
        End Set
    End Property

    Public Property ImageAdjust() As CPermanentImageAdjust
        Get
            Return myImageAdjust
        End Get
        Set(ByVal Value As CPermanentImageAdjust)
            myImageAdjust = Value
        End Set
    End Property
    Public Property PaperFeedTray() As CPaperFeedTray
        Get
            Return myPaperFeedTray
        End Get
        Set(ByVal Value As CPaperFeedTray)
            myPaperFeedTray = Value
        End Set
    End Property

    Public Property CommonPaperHandling() As CCommonPaperHandling
        Get
            Return myCommonPaperHandling
        End Get
        Set(ByVal Value As CCommonPaperHandling)
            myCommonPaperHandling = Value
        End Set
    End Property
    Public Property OperationLevel() As COperationLevel
        Get
            Return myOperationLevel
        End Get
        Set(ByVal Value As COperationLevel)
            myOperationLevel = Value
        End Set
    End Property
    Public Property ScannerImageArea() As CScannerImageArea
        Get
            Return myScannerImageArea
        End Get
        Set(ByVal Value As CScannerImageArea)
            myScannerImageArea = Value
        End Set
    End Property
    Public Property Security() As CSecurity
        Get
            Return mySecurity
        End Get
        Set(ByVal Value As CSecurity)
            mySecurity = Value
        End Set
    End Property

    Public Property Counter() As CCounter
        Get
            Return myCounter
        End Get
        Set(ByVal Value As CCounter)
            myCounter = Value
        End Set
    End Property

    Public Property Admin() As CAdmin
        Get
            Return myAdmin
        End Get
        Set(ByVal Value As CAdmin)
            myAdmin = Value
        End Set
    End Property

    Public Property Tsi() As CTsi
        Get
            Return myTsi
        End Get
        Set(ByVal Value As CTsi)
            myTsi = Value
        End Set
    End Property

    Public Property WorkingDaySetting() As CWorkingDaySetting
        Get
            Return myWorkingDaySetting
        End Get
        Set(ByVal Value As CWorkingDaySetting)
            myWorkingDaySetting = Value
        End Set
    End Property

    Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
        Get
            Return myNetworkFaxPermanentInf
        End Get
        Set(ByVal Value As CNetworkFaxPermanentInf)
            myNetworkFaxPermanentInf = Value
        End Set
    End Property

    Public Property ReferLicenceSetting() As CReferLicenceSetting
        Get
            Return myReferLicenceSetting
        End Get
        Set(ByVal Value As CReferLicenceSetting)
            myReferLicenceSetting = Value
        End Set
    End Property

    Public Property AuthDeviceSetting() As CAuthDeviceSetting
        Get
            Return myAuthDeviceSetting
        End Get
        Set(ByVal Value As CAuthDeviceSetting)
            myAuthDeviceSetting = Value
        End Set
    End Property

    Public Property HeaderFooterInf() As CHeaderFooterInf
        Get
            Return myHeaderFooterInf
        End Get
        Set(ByVal Value As CHeaderFooterInf)
            myHeaderFooterInf = Value
        End Set
    End Property

    Public Property FileListStamp() As CFileListStamp
        Get
            Return myFileListStamp
        End Get
        Set(ByVal Value As CFileListStamp)
            myFileListStamp = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy and Equals read Box as Me.Box, but the property itself behaves like the others,
    ''' returning and replacing the stored reference directly.
    ''' </summary>
    Public Property Box() As CBox
        Get
            Return myBox
        End Get
        Set(ByVal Value As CBox)
            myBox = Value
        End Set
    End Property

    Public Property CustomPaper() As CCustomPaper
        Get
            Return myCustomPaper
        End Get
        Set(ByVal Value As CCustomPaper)
            myCustomPaper = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the last member in both Copy and Equals. A member added to this class needs a field,
    ''' a property like this one, and a matching line in each of those methods. Otherwise copies
    ''' will carry the new member's default and comparisons will ignore it.
    ''' </summary>
    Public Property UbiquitousPrintSetting() As CUbiquitousPrintSetting
        Get
            Return myUbiquitousPrintSetting
        End Get
        Set(ByVal Value As CUbiquitousPrintSetting)
            myUbiquitousPrintSetting = Value
        End Set
    End Property
#End Region
End Class
End Namespace
