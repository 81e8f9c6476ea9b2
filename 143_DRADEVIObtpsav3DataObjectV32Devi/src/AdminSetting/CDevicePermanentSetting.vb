' Bundles twenty-six permanent device setting objects into one XML-serializable aggregate and
' offers a member-by-member clone and comparison over them. Each setting lives in a private field
' that starts as a new instance. It is exposed through a read/write property that XmlSerializer
' walks, and Copy and Equals visit it in the same fixed order. Copy builds a fresh aggregate and
' fills every property from the child's own Copy, while Equals stops at the first child whose own
' Equals reports a difference. Adding a setting means touching the field, the property, Copy and
' Equals together; otherwise the new member is serialized but not cloned or compared.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports System.Xml.Serialization

Namespace AdminSetting
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting")>  _
Public Class CDevicePermanentSetting
    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to rebuild this object. Field
    ''' initializers run before this empty body, so a newly constructed instance already holds a
    ''' non-Nothing object for every setting, which Copy and Equals rely on.
    ''' </summary>
    Public Sub New()
    End Sub

#Region "Private Members"
    ' Copy ﾒｿｯﾄﾞ 用のﾒﾝﾊﾞgg関数.
    Private myPrintSetting As New CPrintSetting
    Private myCopySetting As New CCopySetting
    Private myScan As New CScan
    Private myFax As New CPermanentFax
    Private myIfax As New CPermanentIfax
    Private mySystemPermanentSetting As New CSystemPermanentSetting
    Private myPanel As New CPanel
    Private myPower As New CPower
    Private myDateTimeSetting As New CDateTimeSetting
    Private myAlert As New CAlert
    Private myWeeklyTimer As New CWeeklyTimer
    Private myImageAdjust As New CPermanentImageAdjust
    Private myPaperFeedTray As New CPaperFeedTray
    Private myCommonPaperHandling As New CCommonPaperHandling
    Private myOperationLevel As New COperationLevel
    Private myScannerImageArea As New CScannerImageArea
    Private mySecurity As New CSecurity
    Private myCounter As New CCounter
    Private myAdmin As New CAdmin
    Private myTsi As New CTsi
    Private myWorkingDaySetting As New CWorkingDaySetting
    Private myNetworkFaxPermanentInf As New CNetworkFaxPermanentInf
    Private myReferLicenceSetting As New CReferLicenceSetting
    Private myAuthDeviceSetting As New CAuthDeviceSetting
    Private myHeaderFooterInf As New CHeaderFooterInf
    Private myFileListStamp As New CFileListStamp
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Getters return the stored reference itself, so changes made to the returned object alter
    ''' this aggregate directly. Setters store the caller's reference, so caller and aggregate share
    ''' one object until Copy is used; the same holds for every property below. Assigning Nothing is
    ''' accepted, but Copy and Equals then raise NullReferenceException when they reach that member.
    ''' </summary>
    Public Property PrintSetting() As CPrintSetting
        Get
            Return myPrintSetting
        End Get
        Set(ByVal Value As CPrintSetting)
            Me.myPrintSetting = Value
        End Set
    End Property
    Public Property CopySetting() As CCopySetting
        Get
            Return myCopySetting
        End Get
        Set(ByVal Value As CCopySetting)
            Me.myCopySetting = Value
        End Set
    End Property
    Public Property Scan() As CScan
        Get
            Return myScan
        End Get
        Set(ByVal Value As CScan)
            Me.myScan = Value
        End Set
    End Property
    Public Property Fax() As CPermanentFax
        Get
            Return myFax
        End Get
        Set(ByVal Value As CPermanentFax)
            Me.myFax = Value
        End Set
    End Property

    Public Property Ifax() As CPermanentIfax
        Get
            Return myIfax
        End Get
        Set(ByVal Value As CPermanentIfax)
            Me.myIfax = Value
        End Set
    End Property

    Public Property SystemPermanentSetting() As CSystemPermanentSetting
        Get
            Return mySystemPermanentSetting
        End Get
        Set(ByVal Value As CSystemPermanentSetting)
            Me.mySystemPermanentSetting = Value
        End Set
    End Property
    Public Property Panel() As CPanel
        Get
            Return myPanel
        End Get
        Set(ByVal Value As CPanel)
            Me.myPanel = Value
        End Set
    End Property
    Public Property Power() As CPower
        Get
            Return myPower
        End Get
        Set(ByVal Value As CPower)
            Me.myPower = Value
        End Set
    End Property
    Public Property DateTimeSetting() As CDateTimeSetting
        Get
            Return myDateTimeSetting
        End Get
        Set(ByVal Value As CDateTimeSetting)
            Me.myDateTimeSetting = Value
        End Set
    End Property
    Public Property Alert() As CAlert
        Get
            Return myAlert
        End Get
        Set(ByVal Value As CAlert)
            Me.myAlert = Value
        End Set
    End Property
    Public Property WeeklyTimer() As CWeeklyTimer
        Get
            Return myWeeklyTimer
        End Get
        Set(ByVal Value As CWeeklyTimer)
            Me.myWeeklyTimer = Value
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
            Me.myPaperFeedTray = Value
        End Set
    End Property
    Public Property CommonPaperHandling() As CCommonPaperHandling
        Get
            Return myCommonPaperHandling
        End Get
        Set(ByVal Value As CCommonPaperHandling)
            Me.myCommonPaperHandling = Value
        End Set
    End Property
    Public Property OperationLevel() As COperationLevel
        Get
            Return myOperationLevel
        End Get
        Set(ByVal Value As COperationLevel)
            Me.myOperationLevel = Value
        End Set
    End Property
    Public Property ScannerImageArea() As CScannerImageArea
        Get
            Return myScannerImageArea
        End Get
        Set(ByVal Value As CScannerImageArea)
            Me.myScannerImageArea = Value
        End Set
    End Property
    Public Property Security() As CSecurity
        Get
            Return mySecurity
        End Get
        Set(ByVal Value As CSecurity)
            Me.mySecurity = Value
        End Set
    End Property
    Public Property Counter() As CCounter
        Get
            Return myCounter
        End Get
        Set(ByVal Value As CCounter)
            Me.myCounter = Value
        End Set
    End Property
    Public Property Admin() As CAdmin
        Get
            Return myAdmin
        End Get
        Set(ByVal Value As CAdmin)
            Me.myAdmin = Value
        End Set
    End Property
    Public Property Tsi() As CTsi
        Get
            Return myTsi
        End Get
        Set(ByVal Value As CTsi)
            Me.myTsi = Value
        End Set
    End Property

    Public Property WorkingDaySetting() As CWorkingDaySetting
        Get
            Return myWorkingDaySetting
        End Get
        Set(ByVal value As CWorkingDaySetting)
            Me.myWorkingDaySetting = value
        End Set
    End Property
    Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
        Get
            Return myNetworkFaxPermanentInf
        End Get
        Set(ByVal value As CNetworkFaxPermanentInf)
            Me.myNetworkFaxPermanentInf = value
        End Set
    End Property
    Public Property ReferLicenceSetting() As CReferLicenceSetting
        Get
            Return myReferLicenceSetting
        End Get
        Set(ByVal Value As CReferLicenceSetting)
            Me.myReferLicenceSetting = Value
        End Set
    End Property
    Public Property AuthDeviceSetting() As CAuthDeviceSetting
        Get
            Return myAuthDeviceSetting
        End Get
        Set(ByVal Value As CAuthDeviceSetting)
            Me.myAuthDeviceSetting = Value
        End Set
    End Property
    Public Property HeaderFooterInf() As CHeaderFooterInf
        Get
            Return myHeaderFooterInf
        End Get
        Set(ByVal Value As CHeaderFooterInf)
            Me.myHeaderFooterInf = Value
        End Set
    End Property
    Public Property FileListStamp() As CFileListStamp
        Get
            Return myFileListStamp
        End Get
        Set(ByVal Value As CFileListStamp)
            Me.myFileListStamp = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Produces an aggregate that is independent at this level: a new CDevicePermanentSetting whose
    ''' twenty-six properties are each replaced by the result of the matching child's Copy. Later
    ''' assignments to either aggregate's properties therefore do not affect the other. How deep the
    ''' duplication goes below that depends on each child's Copy.
    ''' </summary>
    Public Function Copy() As CDevicePermanentSetting
        ' Assigning to the function name sets VB's implicit return variable. With Copy then
        ' targets that new instance, and it is returned at End Function without an explicit
        ' Return.
        Copy = New CDevicePermanentSetting
        With Copy
            ' The default child objects created by the new instance's field initializers are
            ' discarded as each assignment replaces them.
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
            ' The parentheses on Copy() here and on the later calls change nothing, because VB
            ' calls a parameterless function the same way with or without them.
            .ImageAdjust = Me.ImageAdjust.Copy()
            .PaperFeedTray = Me.PaperFeedTray.Copy
            .CommonPaperHandling = Me.CommonPaperHandling.Copy
            .OperationLevel = Me.OperationLevel.Copy
            .ScannerImageArea = Me.ScannerImageArea.Copy
            .Security = Me.Security.Copy
            .Counter = Me.Counter.Copy
            .Admin = Me.Admin.Copy
            .Tsi = Me.Tsi.Copy
            .WorkingDaySetting = Me.WorkingDaySetting.Copy()
            .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy()
            .ReferLicenceSetting = Me.ReferLicenceSetting.Copy()
            .AuthDeviceSetting = Me.AuthDeviceSetting.Copy()
            .HeaderFooterInf = Me.HeaderFooterInf.Copy()
            ' Any setting left out of this list keeps the fresh default from the field
            ' initializer, so the copy would differ from the source without any error.
            .FileListStamp = Me.FileListStamp.Copy()
        End With
    End Function

    ''' <summary>
    ''' Compares two aggregates child by child using each child's own Equals, in the same order as
    ''' the fields. The parameter is typed CDevicePermanentSetting, so this method is chosen only
    ''' when the argument's static type matches. Callers holding an Object reference, including
    ''' collections, reach Object.Equals, which this class does not override.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
        ' With evaluates objInfo once, so every .Member below reads from the argument while
        ' Me.Member reads from this instance. If objInfo is Nothing, the first .PrintSetting
        ' access raises NullReferenceException.
        With objInfo
            ' Each check returns at the first mismatch, so later children are not compared. For
            ' example, if two aggregates differ only in Tsi, the first nineteen comparisons pass,
            ' the twentieth returns False and the last six are never evaluated.
            If Me.PrintSetting.Equals(.PrintSetting) = False Then Return False
            If Me.CopySetting.Equals(.CopySetting) = False Then Return False
            If Me.Scan.Equals(.Scan) = False Then Return False
            If Me.Fax.Equals(.Fax) = False Then Return False
            If Me.Ifax.Equals(.Ifax) = False Then Return False
            If Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) = False Then Return False
            If Me.Panel.Equals(.Panel) = False Then Return False
            If Me.Power.Equals(.Power) = False Then Return False
            If Me.DateTimeSetting.Equals(.DateTimeSetting) = False Then Return False
            If Me.Alert.Equals(.Alert) = False Then Return False
            If Me.WeeklyTimer.Equals(.WeeklyTimer) = False Then Return False
            If Me.ImageAdjust.Equals(.ImageAdjust) = False Then Return False
            If Me.PaperFeedTray.Equals(.PaperFeedTray) = False Then Return False
            If Me.CommonPaperHandling.Equals(.CommonPaperHandling) = False Then Return False
            If Me.OperationLevel.Equals(.OperationLevel) = False Then Return False
            If Me.ScannerImageArea.Equals(.ScannerImageArea) = False Then Return False
            If Me.Security.Equals(.Security) = False Then Return False
            If Me.Counter.Equals(.Counter) = False Then Return False
            If Me.Admin.Equals(.Admin) = False Then Return False
            If Me.Tsi.Equals(.Tsi) = False Then Return False
            If Me.WorkingDaySetting.Equals(.WorkingDaySetting) = False Then Return False
            If Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) = False Then Return False
            If Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) = False Then Return False
            If Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) = False Then Return False
            If Me.HeaderFooterInf.Equals(.HeaderFooterInf) = False Then Return False
            If Me.FileListStamp.Equals(.FileListStamp) = False Then Return False

            ' Reached only when all twenty-six child comparisons succeed. Two freshly constructed
            ' aggregates get here only if each child type's Equals treats separate default
            ' instances as equal.
            Return True
        End With
    End Function

End Class
End Namespace
