' Holds the permanent administrator settings of a device as one aggregate of 29 sub-setting
' objects. Each sub-setting is kept in a private field that its own initializer creates when the
' aggregate is constructed. Callers read and replace the parts through the public properties,
' duplicate the whole with Copy, and compare two aggregates with Equals. Copy and Equals walk the
' same members in the same order and hand each member to that member's own Copy or Equals, so this
' class adds no copying or comparison rules of its own. A new property is carried by Copy and
' checked by Equals only once it is added to both lists as well.
#Region "Imports statements"

Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent

#End Region


Namespace AdminSetting
''' <summary>
''' CalifexData Permanent Setting
''' </summary>
''' <remarks></remarks>
Public Class CDevicePermanentSetting
#Region "Constructor / Destructor"
    ''' <summary>
    ''' Create Instance of CalifexData Permanent Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub
#End Region

#Region "Function Copy()"
    ''' <summary>
    ''' Func copy CDevicePermanentSetting
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDevicePermanentSetting
        ' Creating the target with New runs every field initializer, so each member briefly holds
        ' a default instance that the With block then overwrites. A member left out of the block
        ' would keep that default instead of the source's value.
        Dim objPermanent As New CDevicePermanentSetting
        With objPermanent
            ' Each line calls the source member's own Copy and assigns the result through the
            ' public setter, so how deep the duplicate goes is decided by each sub-setting class.
            ' A source member that is Nothing makes its Copy call throw, and the members after it
            ' are never copied.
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
            ' The members are copied in the same order that Equals compares them, which makes it
            ' easy to check that the two lists still match when a member is added or removed.
            .UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy
        End With
        ' The new object is returned only after all 29 assignments have run, so a caller never
        ' receives a partly filled aggregate unless one of the member Copy calls throws.
        Return objPermanent
    End Function
#End Region

#Region "Function Equals()"
    ''' <summary>
    ''' Function Equals CDevicePermanentSetting
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
        ' This method requires objInfo to be non-Nothing, because the With block reads its members
        ' directly, and every member of Me to be non-Nothing, because Equals is called on each of
        ' them. It takes a CDevicePermanentSetting parameter and is not declared Overrides, so a
        ' comparison made through a variable typed as Object, or by a collection using default
        ' equality, does not reach this code.
        With objInfo
            ' The ElseIf chain stops at the first member whose Equals reports a difference, in the
            ' same order as Copy. For example, two aggregates that differ only in Scan return
            ' False after PrintSetting, CopySetting and Scan have been compared, and the remaining
            ' 26 members are never examined.
            If Not Me.PrintSetting.Equals(.PrintSetting) Then
                Return False
            ElseIf Not Me.CopySetting.Equals(.CopySetting) Then
                Return False
            ElseIf Not Me.Scan.Equals(.Scan) Then
                Return False
            ElseIf Not Me.Fax.Equals(.Fax) Then
                Return False
            ElseIf Not Me.Ifax.Equals(.Ifax) Then
                Return False
            ElseIf Not Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) Then
                Return False
            ElseIf Not Me.Panel.Equals(.Panel) Then
                Return False
            ElseIf Not Me.Power.Equals(.Power) Then
                Return False
            ElseIf Not Me.DateTimeSetting.Equals(.DateTimeSetting) Then
                Return False
            ElseIf Not Me.Alert.Equals(.Alert) Then
                Return False
            ElseIf Not Me.WeeklyTimer.Equals(.WeeklyTimer) Then
                Return False
            ElseIf Not Me.ImageAdjust.Equals(.ImageAdjust) Then
                Return False
            ElseIf Not Me.PaperFeedTray.Equals(.PaperFeedTray) Then
                Return False
            ElseIf Not Me.CommonPaperHandling.Equals(.CommonPaperHandling) Then
                Return False
            ElseIf Not Me.OperationLevel.Equals(.OperationLevel) Then
                Return False
            ElseIf Not Me.ScannerImageArea.Equals(.ScannerImageArea) Then
                Return False
            ElseIf Not Me.Security.Equals(.Security) Then
                Return False
            ElseIf Not Me.Counter.Equals(.Counter) Then
                Return False
            ElseIf Not Me.Admin.Equals(.Admin) Then
                Return False
            ElseIf Not Me.Tsi.Equals(.Tsi) Then
                Return False
            ElseIf Not Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then
                Return False
            ElseIf Not Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then
                Return False
            ElseIf Not Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) Then
                Return False
            ElseIf Not Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) Then
                Return False
            ElseIf Not Me.HeaderFooterInf.Equals(.HeaderFooterInf) Then
                Return False
            ElseIf Not Me.FileListStamp.Equals(.FileListStamp) Then
                Return False
            ElseIf Not Me.Box.Equals(.Box) Then
                Return False
            ElseIf Not Me.CustomPaper.Equals(.CustomPaper) Then
                Return False
            ElseIf Not Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) Then
                ' The last check in the chain. A member added to the class but not to this chain
                ' is never compared, so two aggregates differing only in that member would still
                ' be reported equal.
                Return False
            End If
        End With

        ' Reached only when all 29 member comparisons agreed, so True here means each
        ' sub-setting's own Equals matched, not that the two aggregates are the same instance.
        Return True
    End Function
#End Region

#Region "Properties (Public)"
    ''' <summary>
    ''' Every backing field is created by its initializer, so a freshly constructed aggregate,
    ''' including the one built inside Copy, starts with no member set to Nothing. Only an explicit
    ''' assignment of Nothing through a setter produces one.
    ''' </summary>
    Private myPrintSetting As New CPrintSetting
    ''' <summary>
    ''' Property PrintSetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrintSetting() As CPrintSetting
        Get
            ' The getter does no cloning, so whatever the field holds is exactly what Copy and
            ' Equals of the aggregate will work on.
            Return myPrintSetting
        End Get
        Set(ByVal value As CPrintSetting)
            ' The setter stores the given value as is, with no Nothing check and no copy.
            ' Assigning Nothing here makes both Copy and Equals of the aggregate throw when they
            ' reach PrintSetting, which is the first member in their order.
            myPrintSetting = value
        End Set
    End Property

    Private myCopySetting As New CCopySetting
    ''' <summary>
    ''' Property CopySetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CopySetting() As CCopySetting
        Get
            Return myCopySetting
        End Get
        Set(ByVal value As CCopySetting)
            ' Like every setter in this class, this one stores the value directly. Copy replaces
            ' this member through the same setter, so any logic added to a setter also runs during
            ' Copy.
            myCopySetting = value
        End Set
    End Property

    Private myScan As New CScan
    ''' <summary>
    ''' Property Scan
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Scan() As CScan
        Get
            Return myScan
        End Get
        Set(ByVal value As CScan)
            myScan = value
        End Set
    End Property

    ''' <summary>
    ''' Fax, Ifax and ImageAdjust use types whose names carry a Permanent prefix instead of matching
    ''' the property name. They follow the same initializer, Copy and Equals pattern as the other
    ''' members.
    ''' </summary>
    Private myFax As New CPermanentFax
    ''' <summary>
    ''' Property Fax
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fax() As CPermanentFax
        Get
            Return myFax
        End Get
        Set(ByVal value As CPermanentFax)
            myFax = value
        End Set
    End Property

    Private myIfax As New CPermanentIfax
    ''' <summary>
    ''' Property Ifax
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Ifax() As CPermanentIfax
        Get
            Return myIfax
        End Get
        Set(ByVal value As CPermanentIfax)
            myIfax = value
        End Set
    End Property

    ''' <summary>
    ''' Compared sixth in Equals, after the fax members, so a difference here is found only when the
    ''' first five members already matched.
    ''' </summary>
    Private mySystemPermanentSetting As New CSystemPermanentSetting
    ''' <summary>
    ''' Property SystemPermanentSetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SystemPermanentSetting() As CSystemPermanentSetting
        Get
            Return mySystemPermanentSetting
        End Get
        Set(ByVal value As CSystemPermanentSetting)
            mySystemPermanentSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Like every other member, this one is initialized eagerly, so the getter never needs a
    ''' Nothing check for an object that has not been changed since construction.
    ''' </summary>
    Private myPanel As New CPanel
    ''' <summary>
    ''' Property Panel 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Panel() As CPanel
        Get
            Return myPanel
        End Get
        Set(ByVal value As CPanel)
            myPanel = value
        End Set
    End Property

    Private myPower As New CPower
    ''' <summary>
    ''' Property Power
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Power() As CPower
        Get
            Return myPower
        End Get
        Set(ByVal value As CPower)
            myPower = value
        End Set
    End Property

    Private myDateTimeSetting As New CDateTimeSetting
    ''' <summary>
    ''' Property DateTimeSetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DateTimeSetting() As CDateTimeSetting
        Get
            Return myDateTimeSetting
        End Get
        Set(ByVal value As CDateTimeSetting)
            myDateTimeSetting = value
        End Set
    End Property

    Private myAlert As New CAlert
    ''' <summary>
    ''' Property Alert 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Alert() As CAlert
        Get
            Return myAlert
        End Get
        Set(ByVal value As CAlert)
            myAlert = value
        End Set
    End Property

    Private myWeeklyTimer As New CWeeklyTimer
    ''' <summary>
    ''' Property WeeklyTimer
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WeeklyTimer() As CWeeklyTimer
        Get
            Return myWeeklyTimer
        End Get
        Set(ByVal value As CWeeklyTimer)
            myWeeklyTimer = value
        End Set
    End Property

    ''' <summary>
    ''' The field type is CPermanentImageAdjust, the same type that Copy and Equals reach through
    ''' ImageAdjust.
    ''' </summary>
    Private myImageAdjust As New CPermanentImageAdjust
    ''' <summary>
    ''' Property ImageAdjust 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ImageAdjust() As CPermanentImageAdjust
        Get
            Return myImageAdjust
        End Get
        Set(ByVal value As CPermanentImageAdjust)
            myImageAdjust = value
        End Set
    End Property

    Private myPaperFeedTray As New CPaperFeedTray
    ''' <summary>
    ''' Property PaperFeedTray
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PaperFeedTray() As CPaperFeedTray
        Get
            Return myPaperFeedTray
        End Get
        Set(ByVal value As CPaperFeedTray)
            myPaperFeedTray = value
        End Set
    End Property

    Private myCommonPaperHandling As New CCommonPaperHandling
    ''' <summary>
    ''' Property CommonPaperHandling 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CommonPaperHandling() As CCommonPaperHandling
        Get
            Return myCommonPaperHandling
        End Get
        Set(ByVal value As CCommonPaperHandling)
            myCommonPaperHandling = value
        End Set
    End Property

    Private myOperationLevel As New COperationLevel
    ''' <summary>
    ''' Property OperationLevel 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OperationLevel() As COperationLevel
        Get
            Return myOperationLevel
        End Get
        Set(ByVal value As COperationLevel)
            myOperationLevel = value
        End Set
    End Property

    Private myScannerImageArea As New CScannerImageArea
    ''' <summary>
    ''' Property ScannerImageArea 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ScannerImageArea() As CScannerImageArea
        Get
            Return myScannerImageArea
        End Get
        Set(ByVal value As CScannerImageArea)
            myScannerImageArea = value
        End Set
    End Property

    Private mySecurity As New CSecurity
    ''' <summary>
    ''' Property Security
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Security() As CSecurity
        Get
            Return mySecurity
        End Get
        Set(ByVal value As CSecurity)
            mySecurity = value
        End Set
    End Property

    ''' <summary>
    ''' Copy and Equals treat this member in the same way as every other member: they delegate to
    ''' CCounter's own Copy and Equals and add no handling of their own.
    ''' </summary>
    Private myCounter As New CCounter
    ''' <summary>
    ''' Property Counter 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Counter() As CCounter
        Get
            Return myCounter
        End Get
        Set(ByVal value As CCounter)
            myCounter = value
        End Set
    End Property

    Private myAdmin As New CAdmin
    ''' <summary>
    ''' Property Admin 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Admin() As CAdmin
        Get
            Return myAdmin
        End Get
        Set(ByVal value As CAdmin)
            myAdmin = value
        End Set
    End Property

    Private myTsi As New CTsi
    ''' <summary>
    ''' Property Tsi 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Tsi() As CTsi
        Get
            Return myTsi
        End Get
        Set(ByVal value As CTsi)
            myTsi = value
        End Set
    End Property

    Private myWorkingDaySetting As New CWorkingDaySetting
    ''' <summary>
    ''' Property WorkingDaySetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WorkingDaySetting() As CWorkingDaySetting
        Get
            Return myWorkingDaySetting
        End Get
        Set(ByVal value As CWorkingDaySetting)
            myWorkingDaySetting = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing this object through the setter changes what Equals compares for the network fax
    ''' member; the previous instance is no longer referenced by the aggregate.
    ''' </summary>
    Private myNetworkFaxPermanentInf As New CNetworkFaxPermanentInf
    ''' <summary>
    ''' Property NetworkFaxPermanentInf 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
        Get
            Return myNetworkFaxPermanentInf
        End Get
        Set(ByVal value As CNetworkFaxPermanentInf)
            myNetworkFaxPermanentInf = value
        End Set
    End Property

    Private myReferLicenceSetting As New CReferLicenceSetting
    ''' <summary>
    ''' Property ReferLicenceSetting 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReferLicenceSetting() As CReferLicenceSetting
        Get
            Return myReferLicenceSetting
        End Get
        Set(ByVal value As CReferLicenceSetting)
            myReferLicenceSetting = value
        End Set
    End Property

    Private myAuthDeviceSetting As New CAuthDeviceSetting
    ''' <summary>
    ''' Property AuthDeviceSetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthDeviceSetting() As CAuthDeviceSetting
        Get
            Return myAuthDeviceSetting
        End Get
        Set(ByVal value As CAuthDeviceSetting)
            myAuthDeviceSetting = value
        End Set
    End Property

    Private myHeaderFooterInf As New CHeaderFooterInf
    ''' <summary>
    ''' Property HeaderFooterInf 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property HeaderFooterInf() As CHeaderFooterInf
        Get
            Return myHeaderFooterInf
        End Get
        Set(ByVal value As CHeaderFooterInf)
            myHeaderFooterInf = value
        End Set
    End Property

    Private myFileListStamp As New CFileListStamp
    ''' <summary>
    ''' Property FileListStamp 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FileListStamp() As CFileListStamp
        Get
            Return myFileListStamp
        End Get
        Set(ByVal value As CFileListStamp)
            myFileListStamp = value
        End Set
    End Property

    ''' <summary>
    ''' Box and CustomPaper are declared without the empty parentheses used by the other properties.
    ''' In Visual Basic both forms declare the same parameterless property.
    ''' </summary>
    Private myBox As New CBox
    ''' <summary>
    ''' Property Box 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Box As CBox
        Get
            Return myBox
        End Get
        Set(ByVal value As CBox)
            myBox = value
        End Set
    End Property

    Private myCustomPaper As New CCustomPaper
    ''' <summary>
    ''' Property CustomPaper 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CustomPaper As CCustomPaper
        Get
            Return myCustomPaper
        End Get
        Set(ByVal value As CCustomPaper)
            myCustomPaper = value
        End Set
    End Property

    ''' <summary>
    ''' The last member in both the Copy and the Equals order. A member added after it must be
    ''' appended to both methods as well, or copies will hold a default instance and Equals will
    ''' ignore it.
    ''' </summary>
    Private myUbiquitousPrintSetting As New CUbiquitousPrintSetting
    ''' <summary>
    ''' Property UbiquitousPrintSetting 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UbiquitousPrintSetting() As CUbiquitousPrintSetting
        Get
            Return myUbiquitousPrintSetting
        End Get
        Set(ByVal value As CUbiquitousPrintSetting)
            ' Storing Nothing here would make Copy and Equals throw only at their final step,
            ' after all 28 earlier members had already been processed.
            myUbiquitousPrintSetting = value
        End Set
    End Property

#End Region
End Class
End Namespace
