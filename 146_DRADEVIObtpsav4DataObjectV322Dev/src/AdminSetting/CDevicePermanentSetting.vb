' Groups twenty-six permanent device setting sections into one object, each held in its own field
' and exposed through a read/write property. Every field starts as a fresh instance, so a newly
' constructed object has all sections present without further setup. Copy builds a new instance
' and replaces each section with the result of that section's own Copy. Equals compares the
' sections one by one in the same order and stops at the first mismatch. Both rely on every
' section being non-Nothing, because each one dereferences the section before calling into it.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent

Namespace AdminSetting

    Public Class CDevicePermanentSetting

#Region "Variables"
        ''' <summary>
        ''' Each field is initialised at construction, so the getters return a usable section until
        ''' a setter replaces it. The setters store the given reference as it is, so a caller that
        ''' assigns a section shares that object with this one, and later changes made through
        ''' either reference show in both.
        ''' </summary>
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

#Region "Properties"
        ''' <summary>
        ''' All properties follow the same pattern. The getter hands out the live field, not a copy,
        ''' so changes made through the returned object alter this setting directly. Assigning
        ''' Nothing is accepted by the setter but makes a later Copy or Equals on this object raise
        ''' a NullReferenceException.
        ''' </summary>
        Public Property PrintSetting() As CPrintSetting
            Get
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

#End Region

#Region "Functions"

        ''' <summary>
        ''' A new default instance is created first and its sections are then overwritten one by
        ''' one, so the objects built by its field initialisers are discarded. The result is only as
        ''' independent of the source as each section's own Copy makes it. If any section of Me is
        ''' Nothing, the call to its Copy raises a NullReferenceException and no copy is returned.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            Dim objCopy As New CDevicePermanentSetting
            With objCopy
                ' Each assignment goes through the public setter and touches only its own field,
                ' so the order of these lines does not affect the result. A copy compares equal to
                ' its source under Equals only if, for every section, that section's Equals
                ' accepts the object its Copy returned.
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
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' This overloads Equals rather than overriding it, so a call made through an Object
        ''' reference, including by collections that use Object.Equals, still gets reference
        ''' equality, and GetHashCode stays as inherited. It returns False at the first section
        ''' whose own Equals reports a difference, leaving later sections unexamined. It returns
        ''' True only after all twenty-six sections agree.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' Inside this With block a leading dot refers to the other object while Me names this
            ' one. objInfo must not be Nothing, since reading its first section would then raise a
            ' NullReferenceException, and a Nothing section on Me fails the same way. Example: if
            ' only the FileListStamp sections differ, the first twenty-five checks pass and the
            ' last one returns False.
            With objInfo
                'Print Setting
                If Not Me.PrintSetting.Equals(.PrintSetting) Then Return False
                'CopySetting
                If Not Me.CopySetting.Equals(.CopySetting) Then Return False
                'Scan
                If Not Me.Scan.Equals(.Scan) Then Return False
                'Fax
                If Not Me.Fax.Equals(.Fax) Then Return False
                'IFax
                If Not Me.Ifax.Equals(.Ifax) Then Return False
                'SystemPermanentSetting
                If Not Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) Then Return False
                'Panel
                If Not Me.Panel.Equals(.Panel) Then Return False
                'Power
                If Not Me.Power.Equals(.Power) Then Return False
                'Date/Time
                If Not Me.DateTimeSetting.Equals(.DateTimeSetting) Then Return False
                'Alert
                If Not Me.Alert.Equals(.Alert) Then Return False
                'WeeklyTimer
                If Not Me.WeeklyTimer.Equals(.WeeklyTimer) Then Return False
                'ImageAdjust
                If Not Me.ImageAdjust.Equals(.ImageAdjust) Then Return False
                'PaperFeedTray
                If Not Me.PaperFeedTray.Equals(.PaperFeedTray) Then Return False
                'CommonPaperHandling
                If Not Me.CommonPaperHandling.Equals(.CommonPaperHandling) Then Return False
                'OperationLevel
                If Not Me.OperationLevel.Equals(.OperationLevel) Then Return False
                'ScannerImageArea
                If Not Me.ScannerImageArea.Equals(.ScannerImageArea) Then Return False
                'Security
                If Not Me.Security.Equals(.Security) Then Return False
                'Counter
                If Not Me.Counter.Equals(.Counter) Then Return False
                'Admin
                If Not Me.Admin.Equals(.Admin) Then Return False
                'Tsi
                If Not Me.Tsi.Equals(.Tsi) Then Return False
                'WorkingDaySetting
                If Not Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then Return False
                'NetworkFaxPermanentInf
                If Not Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then Return False
                'CReferLicenceSetting
                If Not Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) Then Return False
                'AuthDeviceSetting
                If Not Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) Then Return False
                'HeaderFooterInf
                If Not Me.HeaderFooterInf.Equals(.HeaderFooterInf) Then Return False
                'FileListStamp
                If Not Me.FileListStamp.Equals(.FileListStamp) Then Return False
            End With
            ' Reached only when every section compared equal.
            Return True
        End Function

#End Region
    End Class
End Namespace
