' Groups the device's permanent settings into one object built from 29 component objects of the
' Permanent namespace. Each component is created when the object is built and is exposed through a
' read/write property. Copy builds a new instance and fills it, property by property, with each
' component's own Copy result. Equals walks the same components in the same order and stops at the
' first one whose own Equals reports a difference. The field list, the properties, Copy and Equals
' must stay in step: a component left out of Copy comes back as a default instance, and one left
' out of Equals is never compared.
Namespace AdminSetting
Public Class CDevicePermanentSetting
    ''' <summary>
    ''' Each field starts as a fresh default instance, so a new object never begins with a Nothing
    ''' component. Only the property setters can store Nothing. Copy and Equals call a member on
    ''' every component of this object, so they need none of them to be Nothing.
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
    Private myUbiquitousPrintSetting As New Permanent.CUbiquitousPrintSetting

    ''' <summary>
    ''' Every getter returns the stored reference itself, and every setter stores the given
    ''' reference without a copy or check. A caller that changes a returned component therefore
    ''' changes this object, and a component assigned here stays shared with the code that passed it
    ''' in.
    ''' </summary>
    Public Property PrintSetting() As Permanent.CPrintSetting
        Get
            Return Me.myPrintSetting
        End Get
        Set(ByVal value As Permanent.CPrintSetting)
            Me.myPrintSetting = value
        End Set
    End Property
    Public Property CopySetting() As Permanent.CCopySetting
        Get
            Return Me.myCopySetting
        End Get
        Set(ByVal value As Permanent.CCopySetting)
            Me.myCopySetting = value
        End Set
    End Property
    Public Property Scan() As Permanent.CScan
        Get
            Return Me.myScan
        End Get
        Set(ByVal value As Permanent.CScan)
            Me.myScan = value
        End Set
    End Property
    Public Property Fax() As Permanent.CPermanentFax
        Get
            Return Me.myFax
        End Get
        Set(ByVal value As Permanent.CPermanentFax)
            Me.myFax = value
        End Set
    End Property
    Public Property Ifax() As Permanent.CPermanentIfax
        Get
            Return Me.myIfax
        End Get
        Set(ByVal value As Permanent.CPermanentIfax)
            Me.myIfax = value
        End Set
    End Property
    Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
        Get
            Return Me.mySystemPermanentSetting
        End Get
        Set(ByVal value As Permanent.CSystemPermanentSetting)
            Me.mySystemPermanentSetting = value
        End Set
    End Property
    Public Property Panel() As Permanent.CPanel
        Get
            Return Me.myPanel
        End Get
        Set(ByVal value As Permanent.CPanel)
            Me.myPanel = value
        End Set
    End Property
    Public Property Power() As Permanent.CPower
        Get
            Return Me.myPower
        End Get
        Set(ByVal value As Permanent.CPower)
            Me.myPower = value
        End Set
    End Property
    Public Property DateTimeSetting() As Permanent.CDateTimeSetting
        Get
            Return Me.myDateTimeSetting
        End Get
        Set(ByVal value As Permanent.CDateTimeSetting)
            Me.myDateTimeSetting = value
        End Set
    End Property
    Public Property Alert() As Permanent.CAlert
        Get
            Return Me.myAlert
        End Get
        Set(ByVal value As Permanent.CAlert)
            Me.myAlert = value
        End Set
    End Property
    Public Property WeeklyTimer() As Permanent.CWeeklyTimer
        Get
            Return Me.myWeeklyTimer
        End Get
        Set(ByVal value As Permanent.CWeeklyTimer)
            Me.myWeeklyTimer = value
        End Set
    End Property
    Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
        Get
            Return Me.myImageAdjust
        End Get
        Set(ByVal value As Permanent.CPermanentImageAdjust)
            Me.myImageAdjust = value
        End Set
    End Property
    Public Property PaperFeedTray() As Permanent.CPaperFeedTray
        Get
            Return Me.myPaperFeedTray
        End Get
        Set(ByVal value As Permanent.CPaperFeedTray)
            Me.myPaperFeedTray = value
        End Set
    End Property
    Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
        Get
            Return Me.myCommonPaperHandling
        End Get
        Set(ByVal value As Permanent.CCommonPaperHandling)
            Me.myCommonPaperHandling = value
        End Set
    End Property
    Public Property OperationLevel() As Permanent.COperationLevel
        Get
            Return Me.myOperationLevel
        End Get
        Set(ByVal value As Permanent.COperationLevel)
            Me.myOperationLevel = value
        End Set
    End Property
    Public Property ScannerImageArea() As Permanent.CScannerImageArea
        Get
            Return Me.myScannerImageArea
        End Get
        Set(ByVal value As Permanent.CScannerImageArea)
            Me.myScannerImageArea = value
        End Set
    End Property
    Public Property Security() As Permanent.CSecurity
        Get
            Return Me.mySecurity
        End Get
        Set(ByVal value As Permanent.CSecurity)
            Me.mySecurity = value
        End Set
    End Property
    Public Property Counter() As Permanent.CCounter
        Get
            Return Me.myCounter
        End Get
        Set(ByVal value As Permanent.CCounter)
            Me.myCounter = value
        End Set
    End Property
    Public Property Admin() As Permanent.CAdmin
        Get
            Return Me.myAdmin
        End Get
        Set(ByVal value As Permanent.CAdmin)
            Me.myAdmin = value
        End Set
    End Property
    Public Property Tsi() As Permanent.CTsi
        Get
            Return Me.myTsi
        End Get
        Set(ByVal value As Permanent.CTsi)
            Me.myTsi = value
        End Set
    End Property
    Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
        Get
            Return Me.myWorkingDaySetting
        End Get
        Set(ByVal value As Permanent.CWorkingDaySetting)
            Me.myWorkingDaySetting = value
        End Set
    End Property
    Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
        Get
            Return Me.myNetworkFaxPermanentInf
        End Get
        Set(ByVal value As Permanent.CNetworkFaxPermanentInf)
            Me.myNetworkFaxPermanentInf = value
        End Set
    End Property
    Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
        Get
            Return Me.myReferLicenceSetting
        End Get
        Set(ByVal value As Permanent.CReferLicenceSetting)
            Me.myReferLicenceSetting = value
        End Set
    End Property
    Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
        Get
            Return Me.myAuthDeviceSetting
        End Get
        Set(ByVal value As Permanent.CAuthDeviceSetting)
            Me.myAuthDeviceSetting = value
        End Set
    End Property

    Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
        Get
            Return Me.myHeaderFooterInf
        End Get
        Set(ByVal value As Permanent.CHeaderFooterInf)
            Me.myHeaderFooterInf = value
        End Set
    End Property
    Public Property FileListStamp() As Permanent.CFileListStamp
        Get
            Return Me.myFileListStamp
        End Get
        Set(ByVal value As Permanent.CFileListStamp)
            Me.myFileListStamp = value
        End Set
    End Property
    Public Property Box() As Permanent.CBox
        Get
            Return Me.myBox
        End Get
        Set(ByVal value As Permanent.CBox)
            Me.myBox = value
        End Set
    End Property

    Public Property CustomPaper() As Permanent.CCustomPaper
        Get
            Return Me.myCustomPaper
        End Get
        Set(ByVal value As Permanent.CCustomPaper)
            Me.myCustomPaper = value
        End Set
    End Property

    Public Property UbiquitousPrintSetting() As Permanent.CUbiquitousPrintSetting
        Get
            Return Me.myUbiquitousPrintSetting
        End Get
        Set(ByVal value As Permanent.CUbiquitousPrintSetting)
            Me.myUbiquitousPrintSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Does nothing beyond the field initializers, which have already created every component by
    ''' the time this body runs, so an instance is complete as soon as it is built. Copy uses this
    ''' parameterless constructor to create its target.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns a new CDevicePermanentSetting whose 29 components are the results of the matching
    ''' components' Copy calls, so how deep the clone goes depends on each component's Copy. This
    ''' object is only read, never changed.
    ''' </summary>
    Public Function Copy() As CDevicePermanentSetting
        ' The target's field initializers first fill it with default components, and each one is
        ' then replaced in the With block, so those defaults are built and thrown away. A
        ' component missing from the block would reach the caller as a default instance instead of
        ' a copy of this one.
        Dim objTarget As New CDevicePermanentSetting

        With objTarget
            ' Each line reads through this object's property getter, so a component set to Nothing
            ' raises NullReferenceException here before any target is returned.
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
            ' UbiquitousPrintSetting is the 29th and last component. Equals below checks the same
            ' list in the same order, so the two blocks can be compared line by line when a
            ' component is added.
            .UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy
        End With

        Return objTarget
    End Function

    ''' <summary>
    ''' Compares component by component, each through that component's own Equals, and returns False
    ''' at the first mismatch. The order only decides which components get inspected, not the
    ''' result. Being Overloads rather than Overrides, it runs only when the argument is typed
    ''' CDevicePermanentSetting. A call through Object, or from a collection's default comparer,
    ''' still gets the inherited reference comparison.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
        ' objInfo must not be Nothing, since the first check reads its PrintSetting. Every
        ' component of this object must be set, since each is the receiver of an Equals call. What
        ' a Nothing component on objInfo's side leads to depends on that component's Equals.
        With objInfo
            ' Example: two objects that differ only in Panel pass the six checks before it, return
            ' False at the Panel check, and never compare Power or anything after it.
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
            If Not Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) Then Return False
        End With

        ' Reached only when all 29 component comparisons report equal. Passing an object to its
        ' own Equals also gets here, with each component compared against itself.
        Return True
    End Function

End Class
End Namespace
