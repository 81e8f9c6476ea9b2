' Holds one device's permanent settings as 28 separate sub-objects from the Permanent namespace,
' one for each area such as print, fax, power or security, and exposes each one through a
' read/write property. Every field is created with New when the object is built, so a fresh
' instance starts with no Nothing member. Copy builds a new instance and replaces each member with
' the result of that member's own Copy. Equals walks the same members in the same order and asks
' each one to compare itself with its counterpart. Three lists must stay in step whenever a
' setting area is added or removed: the fields with their properties, the Copy assignments and the
' Equals checks.
Namespace AdminSetting
''' <summary>
''' No constructor is declared, so the default parameterless one runs the field initialisers below,
''' and Copy relies on that to get a filled instance to overwrite.
''' </summary>
Public Class CDevicePermanentSetting

#Region "Private Variables"
    ''' <summary>
    ''' Each field is initialised inline, so all 28 objects exist before any property is read. The
    ''' setters can later replace any of them, even with Nothing, and Copy and Equals dereference
    ''' every member without checking.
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
#End Region

#Region "Public Property"
    ' Print
    Public Property PrintSetting() As Permanent.CPrintSetting
        Get
            ' The getter returns the stored field directly with no copying; call Copy when a
            ' detached value is wanted.
            Return myPrintSetting
        End Get
        Set(ByVal Value As Permanent.CPrintSetting)
            ' The setter stores the value exactly as given, with no Nothing check or validation.
            ' Later Copy and Equals calls depend on the stored value being usable.
            myPrintSetting = Value
        End Set
    End Property

    ' Copy
    Public Property CopySetting() As Permanent.CCopySetting
        Get
            Return myCopySetting
        End Get
        Set(ByVal Value As Permanent.CCopySetting)
            myCopySetting = Value
        End Set
    End Property

    ' Scan
    Public Property Scan() As Permanent.CScan
        Get
            Return myScan
        End Get
        Set(ByVal Value As Permanent.CScan)
            myScan = Value
        End Set
    End Property

    ' Fax UC
    Public Property Fax() As Permanent.CPermanentFax
        Get
            Return myFax
        End Get
        Set(ByVal Value As Permanent.CPermanentFax)
            myFax = Value
        End Set
    End Property

    ' Ifax UC
    Public Property Ifax() As Permanent.CPermanentIfax
        Get
            Return myIfax
        End Get
        Set(ByVal Value As Permanent.CPermanentIfax)
            myIfax = Value
        End Set
    End Property

    ' System
    Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
        Get
            Return mySystemPermanentSetting
        End Get
        Set(ByVal Value As Permanent.CSystemPermanentSetting)
            mySystemPermanentSetting = Value
        End Set
    End Property

    ' Panel
    Public Property Panel() As Permanent.CPanel
        Get
            Return myPanel
        End Get
        Set(ByVal Value As Permanent.CPanel)
            myPanel = Value
        End Set
    End Property

    ' Power
    Public Property Power() As Permanent.CPower
        Get
            Return myPower
        End Get
        Set(ByVal Value As Permanent.CPower)
            myPower = Value
        End Set
    End Property

    ' DateTimeSetting
    Public Property DateTimeSetting() As Permanent.CDateTimeSetting
        Get
            Return myDateTimeSetting
        End Get
        Set(ByVal Value As Permanent.CDateTimeSetting)
            myDateTimeSetting = Value
        End Set
    End Property

    ' Alert
    Public Property Alert() As Permanent.CAlert
        Get
            Return myAlert
        End Get
        Set(ByVal Value As Permanent.CAlert)
            myAlert = Value
        End Set
    End Property

    ' WeeklyTimer
    Public Property WeeklyTimer() As Permanent.CWeeklyTimer
        Get
            Return myWeeklyTimer
        End Get
        Set(ByVal Value As Permanent.CWeeklyTimer)
            myWeeklyTimer = Value
        End Set
    End Property

    ' ImageAdjust
    Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
        Get
            Return myImageAdjust
        End Get
        Set(ByVal Value As Permanent.CPermanentImageAdjust)
            myImageAdjust = Value
        End Set
    End Property

    ' PaperFeedTray
    Public Property PaperFeedTray() As Permanent.CPaperFeedTray
        Get
            Return myPaperFeedTray
        End Get
        Set(ByVal Value As Permanent.CPaperFeedTray)
            myPaperFeedTray = Value
        End Set
    End Property

    ' CommonPaperHandling
    Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
        Get
            Return myCommonPaperHandling
        End Get
        Set(ByVal Value As Permanent.CCommonPaperHandling)
            myCommonPaperHandling = Value
        End Set
    End Property

    ' OperationLevel
    Public Property OperationLevel() As Permanent.COperationLevel
        Get
            Return myOperationLevel
        End Get
        Set(ByVal Value As Permanent.COperationLevel)
            myOperationLevel = Value
        End Set
    End Property

    ' ScannerImageArea
    Public Property ScannerImageArea() As Permanent.CScannerImageArea
        Get
            Return myScannerImageArea
        End Get
        Set(ByVal Value As Permanent.CScannerImageArea)
            myScannerImageArea = Value
        End Set
    End Property

    ' Security
    Public Property Security() As Permanent.CSecurity
        Get
            Return mySecurity
        End Get
        Set(ByVal Value As Permanent.CSecurity)
            mySecurity = Value
        End Set
    End Property

    ' Counter
    Public Property Counter() As Permanent.CCounter
        Get
            Return myCounter
        End Get
        Set(ByVal Value As Permanent.CCounter)
            myCounter = Value
        End Set
    End Property

    ' Admin
    Public Property Admin() As Permanent.CAdmin
        Get
            Return myAdmin
        End Get
        Set(ByVal Value As Permanent.CAdmin)
            myAdmin = Value
        End Set
    End Property

    ' Tsi
    Public Property Tsi() As Permanent.CTsi
        Get
            Return myTsi
        End Get
        Set(ByVal Value As Permanent.CTsi)
            myTsi = Value
        End Set
    End Property

    ' WorkingDaySetting
    Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
        Get
            Return myWorkingDaySetting
        End Get
        Set(ByVal Value As Permanent.CWorkingDaySetting)
            myWorkingDaySetting = Value
        End Set
    End Property

    ' NetworkFaxPermanentInf
    Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
        Get
            Return myNetworkFaxPermanentInf
        End Get
        Set(ByVal Value As Permanent.CNetworkFaxPermanentInf)
            myNetworkFaxPermanentInf = Value
        End Set
    End Property

    ' FileListStamp
    Public Property FileListStamp() As Permanent.CFileListStamp
        Get
            Return myFileListStamp
        End Get
        Set(ByVal Value As Permanent.CFileListStamp)
            myFileListStamp = Value
        End Set
    End Property

    ' Box
    Public Property Box() As Permanent.CBox
        Get
            Return myBox
        End Get
        Set(ByVal Value As Permanent.CBox)
            myBox = Value
        End Set
    End Property

    ''' <summary>
    ''' This property is declared after Box, but Copy and Equals handle it between
    ''' NetworkFaxPermanentInf and AuthDeviceSetting. Where a property is declared has no effect on
    ''' either method.
    ''' </summary>
    Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
        Get
            Return myReferLicenceSetting
        End Get
        Set(ByVal Value As Permanent.CReferLicenceSetting)
            myReferLicenceSetting = Value
        End Set
    End Property

    ' AuthDevice
    Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
        Get
            Return myAuthDeviceSetting
        End Get
        Set(ByVal Value As Permanent.CAuthDeviceSetting)
            myAuthDeviceSetting = Value
        End Set
    End Property

    ' HeaderFooterInf
    Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
        Get
            Return myHeaderFooterInf
        End Get
        Set(ByVal Value As Permanent.CHeaderFooterInf)
            myHeaderFooterInf = Value
        End Set
    End Property

    ' CustomPaper
    Public Property CustomPaper() As Permanent.CCustomPaper
        Get
            Return myCustomPaper
        End Get
        Set(ByVal Value As Permanent.CCustomPaper)
            myCustomPaper = Value
        End Set
    End Property

#End Region

#Region "Function"
    ''' <summary>
    ''' Copy Method
    ''' </summary>
    ''' <returns>Copied object</returns>
    Public Function Copy() As CDevicePermanentSetting
        ' The constructor has already created a default object for every member, and each one is
        ' overwritten below. A member left out of this block would come through as that fresh
        ' default rather than as a copy of this object's value.
        Dim objCDevicePermanentSettingCopy As New CDevicePermanentSetting()
        ' Each assignment goes through a property setter, so the copy holds exactly what each
        ' member's own Copy method returns. How deep the copy goes is decided by those methods,
        ' not here.
        With objCDevicePermanentSettingCopy
            ' Print
            .PrintSetting = Me.PrintSetting.Copy

            ' Copy
            .CopySetting = Me.CopySetting.Copy

            ' Scan
            .Scan = Me.Scan.Copy

            ' Fax UC
            .Fax = Me.Fax.Copy

            'Ifax UC
            .Ifax = Me.Ifax.Copy

            ' System
            .SystemPermanentSetting = Me.SystemPermanentSetting.Copy

            ' Panel
            .Panel = Me.Panel.Copy

            ' Power
            .Power = Me.Power.Copy

            ' DateTimeSetting
            .DateTimeSetting = Me.DateTimeSetting.Copy

            ' Alert
            .Alert = Me.Alert.Copy

            ' WeeklyTimer
            .WeeklyTimer = Me.WeeklyTimer.Copy

            ' ImageAdjust
            .ImageAdjust = Me.ImageAdjust.Copy

            ' PaperFeedTray
            .PaperFeedTray = Me.PaperFeedTray.Copy

            ' CommonPaperHandling
            .CommonPaperHandling = Me.CommonPaperHandling.Copy

            ' OperationLevel
            .OperationLevel = Me.OperationLevel.Copy

            ' ScannerImageArea
            .ScannerImageArea = Me.ScannerImageArea.Copy

            ' Security
            .Security = Me.Security.Copy

            ' Counter
            .Counter = Me.Counter.Copy

            ' Admin
            .Admin = Me.Admin.Copy

            ' Tsi
            .Tsi = Me.Tsi.Copy

            'WorkingDaySetting
            .WorkingDaySetting = Me.WorkingDaySetting.Copy

            'NetworkFaxPermanentInf
            .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy

            ' The assignments only read members of Me and write distinct properties of the new
            ' object, so they do not depend on one another. Their order matters only for keeping
            ' this list readable beside the Equals chain.
            .ReferLicenceSetting = Me.ReferLicenceSetting.Copy

            'auth device
            .AuthDeviceSetting = Me.AuthDeviceSetting.Copy

            'HeaderFooterInf
            .HeaderFooterInf = Me.HeaderFooterInf.Copy()


            ' In VB a parameterless Function can be called with or without parentheses, so Copy()
            ' here and Copy elsewhere in this block are the same call.
            .FileListStamp = Me.FileListStamp.Copy()

            .Box = Me.Box.Copy
            'custom paper
            .CustomPaper = Me.CustomPaper.Copy()

        End With
        ' The caller gets a new instance, and Me's own fields are not reassigned by this method.
        Return (objCDevicePermanentSettingCopy)

    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>Result</returns>
    Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
        ' This is an overload that takes CDevicePermanentSetting, not an override of
        ' Object.Equals. It is chosen only when the argument's compile-time type is
        ' CDevicePermanentSetting; a call made through Object uses the inherited reference
        ' comparison. Passing Nothing throws NullReferenceException at the first member access
        ' inside With, rather than returning False.
        With objInfo
            ' Print
            If Me.PrintSetting.Equals(.PrintSetting) = False Then
                ' The checks stop at the first member that differs. For example, two settings that
                ' differ only in CustomPaper pass 27 checks and return False at the last one. What
                ' counts as equal for each area is decided by that member type's own Equals.
                Return (False)
            End If
            ' Copy
            If Me.CopySetting.Equals(.CopySetting) = False Then
                Return (False)
            End If
            ' Scan
            If Me.Scan.Equals(.Scan) = False Then
                Return (False)
            End If
            ' Fax UC
            If Me.Fax.Equals(.Fax) = False Then
                Return (False)
            End If
            'Ifax UC
            If Me.Ifax.Equals(.Ifax) = False Then
                Return (False)
            End If
            ' System
            If Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) = False Then
                Return (False)
            End If
            ' Panel
            If Me.Panel.Equals(.Panel) = False Then
                Return (False)
            End If
            ' Power
            If Me.Power.Equals(.Power) = False Then
                Return (False)
            End If
            ' DateTimeSetting
            If Me.DateTimeSetting.Equals(.DateTimeSetting) = False Then
                Return (False)
            End If
            ' Alert
            If Me.Alert.Equals(.Alert) = False Then
                Return (False)
            End If
            ' WeeklyTimer
            If Me.WeeklyTimer.Equals(.WeeklyTimer) = False Then
                Return (False)
            End If
            ' ImageAdjust
            If Me.ImageAdjust.Equals(.ImageAdjust) = False Then
                Return (False)
            End If
            ' PaperFeedTray
            If Me.PaperFeedTray.Equals(.PaperFeedTray) = False Then
                Return (False)
            End If
            ' CommonPaperHandling
            If Me.CommonPaperHandling.Equals(.CommonPaperHandling) = False Then
                Return (False)
            End If
            ' OperationLevel
            If Me.OperationLevel.Equals(.OperationLevel) = False Then
                Return (False)
            End If
            ' ScannerImageArea
            If Me.ScannerImageArea.Equals(.ScannerImageArea) = False Then
                Return (False)
            End If
            ' Security
            If Me.Security.Equals(.Security) = False Then
                Return (False)
            End If
            ' Counter
            If Me.Counter.Equals(.Counter) = False Then
                Return (False)
            End If
            ' Admin
            If Me.Admin.Equals(.Admin) = False Then
                Return (False)
            End If
            ' Tsi
            If Me.Tsi.Equals(.Tsi) = False Then
                Return (False)
            End If

            'WorkingDaySetting
            If Me.WorkingDaySetting.Equals(.WorkingDaySetting) = False Then
                Return (False)
            End If
            'NetworkFaxPermanentInf
            If Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) = False Then
                Return (False)
            End If

            ' A member left out of this chain would be ignored, so two settings that differ only
            ' in that member would compare equal. Each new field needs a check here as well as a
            ' line in Copy.
            If Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) = False Then
                Return (False)
            End If

            If Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) = False Then
                Return (False)
            End If
            'HeaderFooterInf
            If Me.HeaderFooterInf.Equals(.HeaderFooterInf) = False Then
                Return (False)
            End If
            If Me.FileListStamp.Equals(.FileListStamp) = False Then
                Return (False)
            End If

            If Me.Box.Equals(.Box) = False Then
                Return (False)
            End If

            'custom paper
            If Me.CustomPaper.Equals(.CustomPaper) = False Then
                Return (False)
            End If

        End With
        ' True is reached only after all 28 member comparisons have passed.
        Return (True)
    End Function
#End Region


End Class
End Namespace
