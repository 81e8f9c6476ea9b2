' Groups every permanent admin setting of a device into one container and lets callers duplicate
' and compare the whole set. Each of the 29 setting groups is held in its own field, created with
' a default instance when the container is built, and exposed through a plain read/write property.
' Copy builds a fresh container and replaces each group with that group's own Copy result. Equals
' walks the same groups in the same order and delegates to each group's Equals, stopping at the
' first mismatch. The field list, Copy and Equals must stay in step, because nothing else ties a
' group to the two functions.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent

Namespace AdminSetting
''' <summary>
''' Every field below is initialized with New, so a freshly constructed instance already holds a
''' default object for each group and Copy or Equals can run on it without a null check.
''' </summary>
Public Class CDevicePermanentSetting

    ' GT0024 2.Print □
    Private myPrintSetting As New CPrintSetting()
    '   GT0024 3.Copy □
    Private myCopySetting As New CCopySetting()
    '   GT0024 4.Scan □
    Private myScan As New CScan()
    '   GT0024 5.Fax □
    Private myFax As New CPermanentFax()
    '   GT0024 6.IFAX □
    Private myIfax As New CPermanentIfax()
    '   GT0024 7.System □
    Private mySystemPermanentSetting As New CSystemPermanentSetting()
    '   1.Common setting in Mac □
    Private myPanel As New CPanel

    'CLS_SETTING_POWER 
    Private myPower As New CPower
    'CLS_SETTING_POWER 

    'CLS_SETTING_DATETIME
    Private myDateTimeSetting As New CDateTimeSetting
    'CLS_SETTING_DATETIME

    'CLS_SETTING_ALARM
    Private myAlert As New CAlert
    'CLS_SETTING_ALARM

    'CLS_SETTING_WEEKLY_TIMER
    Private myWeeklyTimer As New CWeeklyTimer
    'CLS_SETTING_WEEKLY_TIMER

    'CLS_SETTING_IMAGE_ADJUSTING
    Private myImageAdjust As New CPermanentImageAdjust
    'CLS_SETTING_IMAGE_ADJUSTING

    'CLS_SETTING_PAPER_FEED_TRAY
    Private myPaperFeedTray As New CPaperFeedTray()
    'CLS_SETTING_PAPER_FEED_TRAY

    'CLS_SETTING_COMMON_PAPER_HANDLING
    Private myCommonPaperHandling As New CCommonPaperHandling()
    'CLS_SETTING_COMMON_PAPER_HANDLING

    'System Options
    Private myOperationLevel As New COperationLevel()

    'CLS_SETTING_SCANNER_IMAGE_AREA
    Private myScannerImageArea As New CScannerImageArea()
    'CLS_SETTING_SCANNER_IMAGE_AREA

    'CLS_SETTING_SECURITY
    Private mySecurity As New CSecurity()
    'end CLS_SETTING_SECURITY


    'CLS_SETTING_COUNTER
    Private myCounter As New CCounter()
    'end CLS_SETTING_COUNTER

    'CLS_SETTING_ADMIN
    Private myAdmin As New CAdmin()
    'end CLS_SETTING_ADMIN

    'CLS_SETTING_TSI
    Private myTsi As New CTsi()
    'end CLS_SETTING_TSI

    'CLS_OC_WORKING_DAY_SETTING
    Private myWorkingDaySetting As New CWorkingDaySetting()
    'end CLS_OC_WORKING_DAY_SETTING

    'C1060_FAX
    Private myNetworkFaxPermanentInf As New CNetworkFaxPermanentInf()
    'C1060_FAX

    '2008/05/13
    Private myReferLicenceSetting As New CReferLicenceSetting()
    '2008/05/13

    '2008.12.22 Authentication Device
    Private myAuthDeviceSetting As New CAuthDeviceSetting
    '2008.12.22 Authentication Device

    'AddSetting
    Private myHeaderFooterInf As New CHeaderFooterInf()

    ''' <summary>
    ''' These four groups are created with default instances like the ones above, and Copy and
    ''' Equals each handle them too. Adding a group needs four matching pieces: a field, a property,
    ''' a line in Copy and a line in Equals.
    ''' </summary>
    Private myFileListStamp As New CFileListStamp()

    Private myBox As New CBox()

    Private myCustomPaper As New CCustomPaper()

    ''' <summary>
    ''' Written without parentheses after the type name, which in Visual Basic calls the same
    ''' parameterless constructor as the other initializers.
    ''' </summary>
    Private myUbiquitousPrintSetting As New CUbiquitousPrintSetting


#Region "Property"

    ''' <summary>
    ''' Each property returns the stored reference, not a copy, so a caller that edits the returned
    ''' object changes this container's state directly. The setter stores whatever reference it is
    ''' given, so two containers can end up sharing one group object unless Copy is used.
    ''' </summary>
    Public Property PrintSetting() As CPrintSetting
        Get
            Return myPrintSetting
        End Get
        Set(ByVal value As CPrintSetting)
            ' Assigning Nothing is accepted here, but Copy and Equals call a method on every
            ' group, so a group left as Nothing makes either of them throw a
            ' NullReferenceException.
            myPrintSetting = value
        End Set
    End Property
    Public Property CopySetting() As CCopySetting
        Get
            Return myCopySetting
        End Get
        Set(ByVal value As CCopySetting)
            myCopySetting = value
        End Set
    End Property
    Public Property Scan() As CScan
        Get
            Return myScan
        End Get
        Set(ByVal value As CScan)
            myScan = value
        End Set
    End Property
    Public Property Fax() As CPermanentFax
        Get
            Return myFax
        End Get
        Set(ByVal value As CPermanentFax)
            myFax = value
        End Set
    End Property
    Public Property Ifax() As CPermanentIfax
        Get
            Return myIfax
        End Get
        Set(ByVal value As CPermanentIfax)
            myIfax = value
        End Set
    End Property
    Public Property SystemPermanentSetting() As CSystemPermanentSetting
        Get
            Return mySystemPermanentSetting
        End Get
        Set(ByVal value As CSystemPermanentSetting)
            mySystemPermanentSetting = value
        End Set
    End Property
    Public Property Panel() As CPanel
        Get
            Return myPanel
        End Get
        Set(ByVal value As CPanel)
            myPanel = value
        End Set
    End Property
    Public Property Power() As CPower
        Get
            Return myPower
        End Get
        Set(ByVal value As CPower)
            myPower = value
        End Set
    End Property
    Public Property DateTimeSetting() As CDateTimeSetting
        Get
            Return myDateTimeSetting
        End Get
        Set(ByVal value As CDateTimeSetting)
            myDateTimeSetting = value
        End Set
    End Property
    Public Property Alert() As CAlert
        Get
            Return myAlert
        End Get
        Set(ByVal value As CAlert)
            myAlert = value
        End Set
    End Property
    Public Property WeeklyTimer() As CWeeklyTimer
        Get
            Return myWeeklyTimer
        End Get
        Set(ByVal value As CWeeklyTimer)
            myWeeklyTimer = value
        End Set
    End Property

    Public Property ImageAdjust() As CPermanentImageAdjust
        Get
            Return myImageAdjust
        End Get
        Set(ByVal value As CPermanentImageAdjust)
            myImageAdjust = value
        End Set
    End Property

    Public Property PaperFeedTray() As CPaperFeedTray
        Get
            Return myPaperFeedTray
        End Get
        Set(ByVal value As CPaperFeedTray)
            myPaperFeedTray = value
        End Set
    End Property

    Public Property CommonPaperHandling() As CCommonPaperHandling
        Get
            Return myCommonPaperHandling
        End Get
        Set(ByVal value As CCommonPaperHandling)
            myCommonPaperHandling = value
        End Set
    End Property

    Public Property OperationLevel() As COperationLevel
        Get
            Return myOperationLevel
        End Get
        Set(ByVal value As COperationLevel)
            myOperationLevel = value
        End Set
    End Property

    ''' <summary>
    ''' The Me qualifier used in this and some later properties makes no difference to the result;
    ''' it reads and writes the same field as the unqualified form.
    ''' </summary>
    Public Property ScannerImageArea() As CScannerImageArea
        Get
            Return Me.myScannerImageArea
        End Get
        Set(ByVal value As CScannerImageArea)
            Me.myScannerImageArea = value
        End Set
    End Property

    Public Property Security() As CSecurity
        Get
            Return mySecurity
        End Get
        Set(ByVal value As CSecurity)
            mySecurity = value
        End Set
    End Property

    Public Property Counter() As CCounter
        Get
            Return Me.myCounter
        End Get
        Set(ByVal value As CCounter)
            Me.myCounter = value
        End Set
    End Property

    Public Property Admin() As CAdmin
        Get
            Return Me.myAdmin
        End Get
        Set(ByVal value As CAdmin)
            Me.myAdmin = value
        End Set
    End Property

    Public Property Tsi() As CTsi
        Get
            Return Me.myTsi
        End Get
        Set(ByVal value As CTsi)
            Me.myTsi = value
        End Set
    End Property

    Public Property WorkingDaySetting() As CWorkingDaySetting
        Get
            Return Me.myWorkingDaySetting
        End Get
        Set(ByVal value As CWorkingDaySetting)
            Me.myWorkingDaySetting = value
        End Set
    End Property

    Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
        Get
            Return Me.myNetworkFaxPermanentInf
        End Get
        Set(ByVal value As CNetworkFaxPermanentInf)
            Me.myNetworkFaxPermanentInf = value
        End Set
    End Property

    '2008/05/13
    Public Property ReferLicenceSetting() As CReferLicenceSetting
        Get
            Return Me.myReferLicenceSetting
        End Get
        Set(ByVal value As CReferLicenceSetting)
            Me.myReferLicenceSetting = value
        End Set
    End Property
    '2008/05/13

    '2008.12.22 Authentication Device
    Public Property AuthDeviceSetting() As CAuthDeviceSetting
        Get
            Return myAuthDeviceSetting
        End Get
        Set(ByVal value As CAuthDeviceSetting)
            myAuthDeviceSetting = value
        End Set
    End Property
    '2008.12.22 Authentication Device

    'AddSetting
    Public Property HeaderFooterInf() As CHeaderFooterInf
        Get
            Return myHeaderFooterInf
        End Get
        Set(ByVal value As CHeaderFooterInf)
            myHeaderFooterInf = value
        End Set
    End Property

    'AddSetting
    Public Property FileListStamp() As CFileListStamp
        Get
            Return myFileListStamp
        End Get
        Set(ByVal value As CFileListStamp)
            myFileListStamp = value
        End Set
    End Property

    Public Property Box() As CBox
        Get
            Return Me.myBox
        End Get
        Set(ByVal value As CBox)
            Me.myBox = value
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

#End Region


#Region "function"


    ''' <summary>
    ''' Produces a new container whose groups come from each source group's Copy method, not the
    ''' source references themselves. As a result, later assignments to the copy's properties do not
    ''' affect this instance.
    ''' </summary>
    Public Function Copy() As CDevicePermanentSetting

        ' The New call's field initializers already build a default object for every group, and
        ' each one is then overwritten below. The work is wasted, but it means any group missed in
        ' the list keeps a default rather than Nothing.
        Dim cls As New CDevicePermanentSetting()
        With cls
            ' Each line reads the source group through its property, calls that group's Copy and
            ' stores the result through the target's setter. If a source group is Nothing, the
            ' call throws here and the partly filled copy is discarded.
            .PrintSetting = Me.PrintSetting.Copy()            ' GT0024 2.Print □
            .CopySetting = Me.CopySetting.Copy()            ' GT0024       3.Copy □
            .Scan = Me.Scan.Copy()                            ' GT0024       4.Scan □
            .Fax = Me.Fax.Copy()                              ' GT0024       5.Fax □
            .Ifax = Me.Ifax.Copy()                            ' GT0024       6.IFAX □
            .SystemPermanentSetting = Me.SystemPermanentSetting.Copy()                    ' GT0024       7.System □
            .Panel = Me.Panel.Copy()

            ' The groups do not depend on one another in this class's code, so the order of these
            ' assignments does not change the result.
            .Power = Me.Power.Copy()                            'CLS_SETTING_POWER 
            .DateTimeSetting = Me.DateTimeSetting.Copy()
            .Alert = Me.Alert.Copy()
            .WeeklyTimer = Me.WeeklyTimer.Copy()

            .ImageAdjust = Me.ImageAdjust.Copy()

            .PaperFeedTray = Me.PaperFeedTray.Copy()

            .CommonPaperHandling = Me.CommonPaperHandling.Copy()

            .OperationLevel = Me.OperationLevel.Copy()

            .ScannerImageArea = Me.ScannerImageArea.Copy()        'CLS_SETTING_SCANNER_IMAGE_AREA

            .Security = Me.Security.Copy()                        ' 2007/09/12 CLS_SETTING_SECURITY

            .Counter = Me.Counter.Copy()

            .Admin = Me.Admin.Copy()

            .Tsi = Me.Tsi.Copy()

            .WorkingDaySetting = Me.WorkingDaySetting.Copy()      ' 2007/04/09 CLS_OC_WORKING_DAY_SETTING

            .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy()      'C1060_FAX

            .ReferLicenceSetting = Me.ReferLicenceSetting.Copy()      '2008/05/13

            .AuthDeviceSetting = Me.AuthDeviceSetting.Copy()      '2008/12/22

            .HeaderFooterInf = Me.HeaderFooterInf.Copy()      'AddSetting

            .FileListStamp = Me.FileListStamp.Copy()          'AddSetting

            .Box = Me.Box.Copy()

            .CustomPaper = Me.CustomPaper.Copy()

            ' A group added to the fields but left out of this list would not cause an error; the
            ' copy would silently hold the default object from the constructor instead of this
            ' instance's values.
            .UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy()

        End With

        ' The caller owns the returned container outright; only this method holds a reference to
        ' it before the return.
        Return cls
    End Function

    ''' <summary>
    ''' Compares group by group and returns False at the first group whose Equals reports a
    ''' difference, so the later groups are not examined. objInfo must not be Nothing, because its
    ''' first member access inside the With block would throw.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean

        With objInfo
            ' Each test passes the other container's group to this container's group's Equals, so
            ' the meaning of "equal" for a group is whatever that group's own Equals decides.
            If (Me.PrintSetting.Equals(.PrintSetting) = False) Then Return False   ' GT0024       2.Print
            If (Me.CopySetting.Equals(.CopySetting) = False) Then Return False  ' GT0024       3.Copy
            If (Me.Scan.Equals(.Scan) = False) Then Return False   ' GT0024       4.Scan
            If (Me.Fax.Equals(.Fax) = False) Then Return False   ' GT0024       5.Fax
            If (Me.Ifax.Equals(.Ifax) = False) Then Return False   ' GT0024       6.IFAX
            If (Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) = False) Then Return False            ' GT0024       7.System 
            If (Me.Panel.Equals(.Panel) = False) Then Return False

            If (Me.Power.Equals(.Power) = False) Then Return False                      'CLS_SETTING_POWER 
            If (Me.DateTimeSetting.Equals(.DateTimeSetting) = False) Then Return False
            If (Me.Alert.Equals(.Alert) = False) Then Return False
            If (Me.WeeklyTimer.Equals(.WeeklyTimer) = False) Then Return False


            If (Me.ImageAdjust.Equals(.ImageAdjust) = False) Then Return False

            If (Me.PaperFeedTray.Equals(.PaperFeedTray) = False) Then Return False

            If (Me.CommonPaperHandling.Equals(.CommonPaperHandling) = False) Then Return False

            If (Me.OperationLevel.Equals(.OperationLevel) = False) Then Return False

            If (Me.ScannerImageArea.Equals(.ScannerImageArea) = False) Then Return False                'CLS_SETTING_SCANNER_IMAGE_AREA

            If (Me.Security.Equals(.Security) = False) Then Return False 'CLS_SETTING_SECURITY

            If (Me.Counter.Equals(.Counter) = False) Then Return False

            If (Me.Admin.Equals(.Admin) = False) Then Return False

            If (Me.Tsi.Equals(.Tsi) = False) Then Return False

            If (Me.WorkingDaySetting.Equals(.WorkingDaySetting) = False) Then Return False              ' 2007/04/09 CLS_OC_WORKING_DAY_SETTING

            If (Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) = False) Then Return False 'C1060_FAX

            If (Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) = False) Then Return False 'Add setting 2008/05/13

            If (Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) = False) Then Return False             '2008/12/22

            If (Me.HeaderFooterInf.Equals(.HeaderFooterInf) = False) Then Return False                  'AddSetting

            If (Me.FileListStamp.Equals(.FileListStamp) = False) Then Return False                      'AddSetting

            If (Me.Box.Equals(.Box) = False) Then Return False

            If (Me.CustomPaper.Equals(.CustomPaper) = False) Then Return False

            ' A group missing from this list would be ignored, so two containers that differed
            ' only in that group would compare as equal.
            If (Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) = False) Then Return False


        End With

        ' Reached only after all 29 group comparisons have passed.
        Return True
    End Function


#End Region


End Class
End Namespace
