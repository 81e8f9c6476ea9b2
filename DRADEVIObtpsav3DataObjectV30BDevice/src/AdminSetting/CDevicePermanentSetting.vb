' Holds a device's permanent administrative settings as one object tree, with one child object per
' settings area, and lets callers serialize it as XML, clone it and compare it. Every child field
' starts as a new default instance, so a freshly built or partly deserialized object can be walked
' without null checks unless a caller has assigned Nothing through a setter. Copy and Equals visit
' the children in declaration order, and each hands off to the child's own Copy or Equals, so the
' depth of the copy and the meaning of equality are decided by the child classes. A new settings
' area must be added as a field, a property, a Copy line and an Equals line together, or it is
' silently left out of cloning and comparison.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent

Namespace AdminSetting
    ''' <summary>
    ''' XmlSerializer uses this attribute to put the class's XML type in the given namespace; it
    ''' builds the object with the implicit public parameterless constructor and then assigns each
    ''' element it reads through the property setters.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting")> _
    Public Class CDevicePermanentSetting

        ''' <summary>
        ''' Initialized at construction, so when XmlSerializer reads a document with no PrintSetting
        ''' element, the default instance stays in place instead of becoming Nothing; the same holds
        ''' for every field below.
        ''' </summary>
        Private myPrintSetting As New CPrintSetting
        ''' <summary>
        ''' Like every property here, the setter stores the reference it is given without copying or
        ''' checking it, so the caller and this object then share the same child, and assigning
        ''' Nothing makes later Copy or Equals calls throw NullReferenceException.
        ''' </summary>
        Public Property PrintSetting() As CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal Value As CPrintSetting)
                myPrintSetting = Value
            End Set
        End Property


        Private myCopySetting As New CCopySetting
        Public Property CopySetting() As CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal Value As CCopySetting)
                myCopySetting = Value
            End Set
        End Property

        Private myScan As New CScan
        Public Property Scan() As CScan
            Get
                Return myScan
            End Get
            Set(ByVal Value As CScan)
                myScan = Value
            End Set
        End Property

        Private myFax As New CPermanentFax
        Public Property Fax() As CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal Value As CPermanentFax)
                myFax = Value
            End Set
        End Property

        Private myIfax As New CPermanentIfax
        Public Property Ifax() As CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal Value As CPermanentIfax)
                myIfax = Value
            End Set
        End Property

        Private mySystemPermanentSetting As New CSystemPermanentSetting
        Public Property SystemPermanentSetting() As CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal Value As CSystemPermanentSetting)
                mySystemPermanentSetting = Value
            End Set
        End Property

        Private myPanel As New CPanel
        Public Property Panel() As CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal Value As CPanel)
                myPanel = Value
            End Set
        End Property

        Private myPower As New CPower
        Public Property Power() As CPower
            Get
                Return myPower
            End Get
            Set(ByVal Value As CPower)
                myPower = Value
            End Set
        End Property

        Private myDateTimeSetting As New CDateTimeSetting
        Public Property DateTimeSetting() As CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal Value As CDateTimeSetting)
                myDateTimeSetting = Value
            End Set
        End Property

        Private myAlert As New CAlert
        Public Property Alert() As CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal Value As CAlert)
                myAlert = Value
            End Set
        End Property

        Private myWeeklyTimer As New CWeeklyTimer
        Public Property WeeklyTimer() As CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal Value As CWeeklyTimer)
                myWeeklyTimer = Value
            End Set
        End Property

        Private myImageAdjust As New CPermanentImageAdjust
        Public Property ImageAdjust() As CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal Value As CPermanentImageAdjust)
                myImageAdjust = Value
            End Set
        End Property

        Private myPaperFeedTray As New CPaperFeedTray
        Public Property PaperFeedTray() As CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal Value As CPaperFeedTray)
                myPaperFeedTray = Value
            End Set
        End Property

        Private myCommonPaperHandling As New CCommonPaperHandling
        Public Property CommonPaperHandling() As CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal Value As CCommonPaperHandling)
                myCommonPaperHandling = Value
            End Set
        End Property

        Private myOperationLevel As New COperationLevel
        Public Property OperationLevel() As COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal Value As COperationLevel)
                myOperationLevel = Value
            End Set
        End Property

        Private myScannerImageArea As New CScannerImageArea
        Public Property ScannerImageArea() As CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal Value As CScannerImageArea)
                myScannerImageArea = Value
            End Set
        End Property

        Private mySecurity As New CSecurity
        Public Property Security() As CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal Value As CSecurity)
                mySecurity = Value
            End Set
        End Property

        Private myCounter As New CCounter
        Public Property Counter() As CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal Value As CCounter)
                myCounter = Value
            End Set
        End Property

        Private myAdmin As New CAdmin
        Public Property Admin() As CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal Value As CAdmin)
                myAdmin = Value
            End Set
        End Property

        Private myTsi As New CTsi
        Public Property Tsi() As CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As CTsi)
                myTsi = value
            End Set
        End Property

        Private myWorkingDaySetting As New CWorkingDaySetting
        Public Property WorkingDaySetting() As CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property

        Private myNetworkFaxPermanentInf As New CNetworkFaxPermanentInf
        Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property

        Private myReferLicenceSetting As New CReferLicenceSetting
        Public Property ReferLicenceSetting() As CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property


        ''' <summary>
        ''' Written with an explicit New expression instead of As New, but the effect is the same: a
        ''' default CAuthDeviceSetting exists from construction on.
        ''' </summary>
        Private myAuthDeviceSetting As CAuthDeviceSetting = New CAuthDeviceSetting()
        Public Property AuthDeviceSetting() As CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property

        Private myHeaderFooterInf As New CHeaderFooterInf
        Public Property HeaderFooterInf() As CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property

        Private myFileListStamp As New CFileListStamp
        Public Property FileListStamp() As CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As CFileListStamp)
                myFileListStamp = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance whose constructor first creates default children, then replaces
        ''' each one with the result of the matching child's Copy, so the returned object holds what
        ''' those Copy methods return rather than this object's child references; whether deeper
        ''' objects end up shared depends on each child's Copy.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The default children created here are thrown away by the assignments below; a
            ' section left out of the list would keep its default instead of this object's value,
            ' so the copy could then fail to equal its source.
            Dim returnObj As New CDevicePermanentSetting

            ' Each line reads a child through Me, so a child set to Nothing stops the copy with
            ' NullReferenceException partway through, and returnObj is then never returned.
            With returnObj
                .PrintSetting = Me.PrintSetting.Copy()
                .CopySetting = Me.CopySetting.Copy()
                .Scan = Me.Scan.Copy()
                .Fax = Me.Fax.Copy()
                .Ifax = Me.Ifax.Copy()
                .SystemPermanentSetting = Me.SystemPermanentSetting.Copy()
                .Panel = Me.Panel.Copy()
                .Power = Me.Power.Copy()
                .DateTimeSetting = Me.DateTimeSetting.Copy()
                .Alert = Me.Alert.Copy()
                .WeeklyTimer = Me.WeeklyTimer.Copy()
                .ImageAdjust = Me.ImageAdjust.Copy()
                .PaperFeedTray = Me.PaperFeedTray.Copy()
                .CommonPaperHandling = Me.CommonPaperHandling.Copy()
                .OperationLevel = Me.OperationLevel.Copy()
                .ScannerImageArea = Me.ScannerImageArea.Copy()
                .Security = Me.Security.Copy()
                .Counter = Me.Counter.Copy()
                .Admin = Me.Admin.Copy()
                .Tsi = Me.Tsi.Copy()
                .WorkingDaySetting = Me.WorkingDaySetting.Copy()
                .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy()
                .ReferLicenceSetting = Me.ReferLicenceSetting.Copy()
                .AuthDeviceSetting = Me.AuthDeviceSetting.Copy()
                .HeaderFooterInf = Me.HeaderFooterInf.Copy()
                ' FileListStamp is the last section both here and in Equals; keeping both lists in
                ' declaration order makes a missing section easy to spot when a new one is added.
                .FileListStamp = Me.FileListStamp.Copy()
            End With

            ' The caller gets a separate top-level object; assigning a new section to it, such as
            ' a different PaperFeedTray, leaves this instance unchanged.
            Return returnObj
        End Function

        ''' <summary>
        ''' Compares section by section and returns False at the first child whose Equals reports a
        ''' difference, so the sections after it are never examined; it returns True only when all
        ''' sections compare equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' Passing Nothing as objInfo throws NullReferenceException at the first member access
            ' below rather than returning False.
            With objInfo

                ' Equality for each section is whatever that child's Equals decides; for example,
                ' if PrintSetting and CopySetting match but Scan differs, the method returns False
                ' after three calls and never reaches Fax.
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

            End With

            ' Reached only after every section from PrintSetting through FileListStamp has
            ' compared equal.
            Return True
        End Function

    End Class
End Namespace
