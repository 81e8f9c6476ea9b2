' Holds the device's permanent administrator settings as one aggregate of 29 setting objects, each
' kept in a private field and exposed through a plain read/write property. The constructor fills
' every field with a new default instance, so a freshly built object has no Nothing member. Copy
' builds a second aggregate by asking each member for its own Copy. Equals walks the same members
' in the same order, asks each member's own Equals, and stops at the first mismatch. Both methods
' dereference every member, so a member later set to Nothing through its property makes them throw
' NullReferenceException.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent

Namespace AdminSetting
Public Class CDevicePermanentSetting
    ''' <summary>
    ''' These fields back the properties below. New assigns each one a default instance, and Copy
    ''' and Equals touch every one, so a field added here also needs a line in New, Copy and Equals.
    ''' </summary>
    Private myPrintSetting As CPrintSetting
    Private myCopySetting As CCopySetting
    Private myScan As CScan
    Private myFax As CPermanentFax
    Private myIfax As CPermanentIfax
    Private mySystemPermanentSetting As CSystemPermanentSetting
    Private myPanel As CPanel
    Private myPower As CPower
    Private myDateTimeSetting As CDateTimeSetting
    Private myAlert As CAlert
    Private myWeeklyTimer As CWeeklyTimer
    Private myImageAdjust As CPermanentImageAdjust
    Private myPaperFeedTray As CPaperFeedTray
    Private myCommonPaperHandling As CCommonPaperHandling
    Private myOperationLevel As COperationLevel
    Private myScannerImageArea As CScannerImageArea
    Private mySecurity As CSecurity
    Private myCounter As CCounter
    Private myAdmin As CAdmin
    Private myTsi As CTsi

    ''' <summary>
    ''' These three fields, and the six after them, follow the same pattern as the first twenty.
    ''' Each is created in New, copied in Copy and compared in Equals.
    ''' </summary>
    Private myWorkingDaySetting As CWorkingDaySetting
    Private myNetworkFaxPermanentInf As CNetworkFaxPermanentInf
    Private myReferLicenceSetting As CReferLicenceSetting

    Private myAuthDeviceSetting As CAuthDeviceSetting
    Private myHeaderFooterInf As CHeaderFooterInf
    Private myFileListStamp As CFileListStamp
    Private myBox As CBox
    Private myCustomPaper As CCustomPaper
    Private myUbiquitousPrintSetting As CUbiquitousPrintSetting

    ''' <summary>
    ''' The getters return the stored reference and the setters store the given one, so a caller
    ''' that modifies a returned object is modifying this aggregate's state. Use Copy to get a
    ''' second aggregate whose members come from each member's Copy.
    ''' </summary>
    Public Property PrintSetting() As CPrintSetting
        Get
            Return myPrintSetting
        End Get
        Set(ByVal Value As CPrintSetting)
            ' The setters accept Nothing without a check. Once a member is Nothing, Copy and
            ' Equals throw NullReferenceException when they reach it.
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

    Public Property Box() As CBox
        Get
            Return myBox
        End Get
        Set(ByVal value As CBox)
            myBox = value
        End Set
    End Property

    Public Property CustomPaper() As CCustomPaper
        Get
            Return myCustomPaper
        End Get
        Set(ByVal value As CCustomPaper)
            myCustomPaper = value
        End Set
    End Property

    Public Property UbiquitousPrintSetting() As CUbiquitousPrintSetting
        Get
            Return myUbiquitousPrintSetting
        End Get
        Set(ByVal value As CUbiquitousPrintSetting)
            myUbiquitousPrintSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Creates one default instance per member so that Copy and Equals, which dereference every
    ''' member, work on a new object without further setup. This is the only place where defaults
    ''' are established.
    ''' </summary>
    Public Sub New()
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
        myUbiquitousPrintSetting = New CUbiquitousPrintSetting
    End Sub

    ''' <summary>
    ''' Returns a new aggregate in which every member is replaced by what that member's Copy
    ''' returns, instead of the references held here.
    ''' </summary>
    Public Function Copy() As CDevicePermanentSetting
        Dim objCopy As CDevicePermanentSetting

        ' Constructing through New first gives objCopy a full set of default members. Every one of
        ' them is overwritten below, so those defaults never reach the caller and only cost the
        ' allocations.
        objCopy = New CDevicePermanentSetting
        ' If any member of Me is Nothing, the call to its Copy throws NullReferenceException at
        ' that step and no partial copy is returned.
        objCopy.PrintSetting = Me.PrintSetting.Copy
        objCopy.CopySetting = Me.CopySetting.Copy
        objCopy.Scan = Me.Scan.Copy
        objCopy.Fax = Me.Fax.Copy
        objCopy.Ifax = Me.Ifax.Copy
        objCopy.SystemPermanentSetting = Me.SystemPermanentSetting.Copy
        objCopy.Panel = Me.Panel.Copy
        objCopy.Power = Me.Power.Copy
        objCopy.DateTimeSetting = Me.DateTimeSetting.Copy
        objCopy.Alert = Me.Alert.Copy
        objCopy.WeeklyTimer = Me.WeeklyTimer.Copy
        objCopy.ImageAdjust = Me.ImageAdjust.Copy
        objCopy.PaperFeedTray = Me.PaperFeedTray.Copy
        objCopy.CommonPaperHandling = Me.CommonPaperHandling.Copy
        objCopy.OperationLevel = Me.OperationLevel.Copy
        objCopy.ScannerImageArea = Me.ScannerImageArea.Copy
        objCopy.Security = Me.Security.Copy
        objCopy.Counter = Me.Counter.Copy
        objCopy.Admin = Me.Admin.Copy
        objCopy.Tsi = Me.Tsi.Copy
        objCopy.WorkingDaySetting = Me.WorkingDaySetting.Copy
        objCopy.NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy
        objCopy.ReferLicenceSetting = Me.ReferLicenceSetting.Copy
        objCopy.AuthDeviceSetting = Me.AuthDeviceSetting.Copy
        objCopy.HeaderFooterInf = Me.HeaderFooterInf.Copy
        objCopy.FileListStamp = Me.FileListStamp.Copy
        ' Box and CustomPaper are called with explicit empty parentheses. In VB this is the same
        ' parameterless call as the Copy used on the other lines.
        objCopy.Box = Me.Box.Copy()
        objCopy.CustomPaper = Me.CustomPaper.Copy()
        objCopy.UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy

        Return objCopy
    End Function

    ''' <summary>
    ''' 1つのオブジェクトのデータが一致しているか確認する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean

        ' Compares the members pairwise in declaration order, using each member's own Equals, and
        ' returns False at the first mismatch. objInfo and every member of Me must be non-Nothing,
        ' or the member access throws. How a Nothing member of objInfo is treated is up to that
        ' member's Equals. This method is not declared Overrides, so code that relies on
        ' Object.Equals, such as collection lookups, does not reach this comparison.
        If Me.PrintSetting.Equals(objInfo.PrintSetting) = False Then
            Return False
        End If
        If Me.CopySetting.Equals(objInfo.CopySetting) = False Then
            Return False
        End If
        If Me.Scan.Equals(objInfo.Scan) = False Then
            Return False
        End If
        If Me.Fax.Equals(objInfo.Fax) = False Then
            Return False
        End If
        If Me.Ifax.Equals(objInfo.Ifax) = False Then
            Return False
        End If
        If Me.SystemPermanentSetting.Equals(objInfo.SystemPermanentSetting) = False Then
            Return False
        End If
        If Me.Panel.Equals(objInfo.Panel) = False Then
            Return False
        End If
        If Me.Power.Equals(objInfo.Power) = False Then
            Return False
        End If
        If Me.DateTimeSetting.Equals(objInfo.DateTimeSetting) = False Then
            Return False
        End If
        If Me.Alert.Equals(objInfo.Alert) = False Then
            Return False
        End If
        If Me.WeeklyTimer.Equals(objInfo.WeeklyTimer) = False Then
            Return False
        End If
        If Me.ImageAdjust.Equals(objInfo.ImageAdjust) = False Then
            Return False
        End If
        If Me.PaperFeedTray.Equals(objInfo.PaperFeedTray) = False Then
            Return False
        End If
        If Me.CommonPaperHandling.Equals(objInfo.CommonPaperHandling) = False Then
            Return False
        End If
        If Me.OperationLevel.Equals(objInfo.OperationLevel) = False Then
            Return False
        End If
        If Me.ScannerImageArea.Equals(objInfo.ScannerImageArea) = False Then
            Return False
        End If
        If Me.Security.Equals(objInfo.Security) = False Then
            Return False
        End If
        ' Counter is the 18th member checked. Two aggregates that differ only in Counter return
        ' False here after 17 successful comparisons, and Admin through UbiquitousPrintSetting are
        ' never compared.
        If Me.Counter.Equals(objInfo.Counter) = False Then
            Return False
        End If
        If Me.Admin.Equals(objInfo.Admin) = False Then
            Return False
        End If
        If Me.Tsi.Equals(objInfo.Tsi) = False Then
            Return False
        End If
        If Me.WorkingDaySetting.Equals(objInfo.WorkingDaySetting) = False Then
            Return False
        End If
        If Me.NetworkFaxPermanentInf.Equals(objInfo.NetworkFaxPermanentInf) = False Then
            Return False
        End If
        If Me.ReferLicenceSetting.Equals(objInfo.ReferLicenceSetting) = False Then
            Return False
        End If
        If Me.AuthDeviceSetting.Equals(objInfo.AuthDeviceSetting) = False Then
            Return False
        End If
        If Me.HeaderFooterInf.Equals(objInfo.HeaderFooterInf) = False Then
            Return False
        End If
        If Me.FileListStamp.Equals(objInfo.FileListStamp) = False Then
            Return False
        End If
        If Me.Box.Equals(objInfo.Box) = False Then
            Return False
        End If
        If Me.CustomPaper.Equals(objInfo.CustomPaper) = False Then
            Return False
        End If
        ' This is the last member checked. A member added to the class also needs a check here, or
        ' differences in it will not affect the result.
        If Me.UbiquitousPrintSetting.Equals(objInfo.UbiquitousPrintSetting) = False Then
            Return False
        End If

        ' Reached only when all 29 member pairs compared equal.
        Return True

    End Function
End Class
End Namespace
