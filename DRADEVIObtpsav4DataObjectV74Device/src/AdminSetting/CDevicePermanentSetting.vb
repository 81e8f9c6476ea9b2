' Holds one device's permanent admin settings as a tree of child setting objects, one per area
' such as print, copy, scan, fax, power, security, counters and paper handling. Each child is
' created empty when the container is built. Callers read and replace each child through a
' matching property, and the getters hand back the live child, so edits made through them change
' this container directly. Copy builds a new container and fills every slot with the result of
' that child's own Copy. Equals walks the same children in the same order and stops at the first
' one whose own Equals reports a difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent

Namespace AdminSetting

    ''' <summary>
    ''' No constructor is declared, so the default parameterless one runs the field initializers
    ''' below, and those initializers are the only place the starting children come from.
    ''' </summary>
    Public Class CDevicePermanentSetting

#Region "Member definition"
        ''' <summary>
        ''' Every one of the twenty-nine fields starts with its own new instance, so a freshly
        ''' constructed container can be read, copied or compared without assigning any child first.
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
        ''' <summary>
        ''' The box and custom-paper fields are written with the Permanent qualifier, which binds
        ''' them to the permanent-setting types imported at the top of the file.
        ''' </summary>
        Private myBox As New Permanent.CBox
        Private myCustomPaper As New Permanent.CCustomPaper
        Private myUbiquitousPrintSetting As New CUbiquitousPrintSetting
#End Region

#Region "Property definition"
        ''' <summary>
        ''' Each property is a plain pass-through with no validation: the setter stores whatever
        ''' reference it is given, including Nothing, and the getter returns that same object rather
        ''' than a copy. A child set to Nothing makes Copy and Equals throw a NullReferenceException
        ''' when they reach it.
        ''' </summary>
        Public Property PrintSetting() As CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal Value As CPrintSetting)
                ' Assigning an object that another container also holds leaves both containers
                ' sharing it, so a change made through one shows in the other; pass the child's
                ' Copy when they must stay independent.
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

        ''' <summary>
        ''' The fax, internet fax and image-adjust slots are typed as the permanent variants
        ''' CPermanentFax, CPermanentIfax and CPermanentImageAdjust, so only those classes or their
        ''' subclasses can be assigned to them.
        ''' </summary>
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
                Return Me.myFileListStamp
            End Get

            Set(ByVal value As CFileListStamp)
                Me.myFileListStamp = value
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
        ''' <summary>
        ''' CustomPaper Setting
        ''' </summary>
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
                Return Me.myUbiquitousPrintSetting
            End Get

            Set(ByVal value As CUbiquitousPrintSetting)
                Me.myUbiquitousPrintSetting = value
            End Set
        End Property

#End Region

#Region "Function definition"
        ''' <summary>
        ''' Produces a new container whose every slot holds the result of the matching child's Copy,
        ''' taken in the same order as the fields. How deep each child copy goes is decided by that
        ''' child's own Copy.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The new container's constructor first creates default children, and the assignments
            ' below replace them one by one. Every slot must be listed here, or the copy silently
            ' keeps a fresh default child instead of the source's value.
            Dim objCopy As New CDevicePermanentSetting
            ' Each line reads through the getter on Me and writes through the setter on objCopy,
            ' so the source container is left unchanged.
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
            objCopy.Box = Me.Box.Copy
            objCopy.CustomPaper = Me.CustomPaper.Copy
            objCopy.UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy
            ' The result holds no child reference from Me at this level, as long as each child's
            ' Copy returns a new instance.
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares two containers child by child using each child's own Equals, returning False at
        ''' the first mismatch and True only when all twenty-nine agree. Because this is an
        ''' Overloads taking a CDevicePermanentSetting, a call made through an Object-typed
        ''' reference binds to the inherited Object.Equals instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' Passing Nothing throws a NullReferenceException at the first member access instead
            ' of returning False.
            With objInfo
                ' The order of these checks only affects how soon a mismatch is found, because the
                ' result depends on every child. A child added to the class must also be checked
                ' here, or differences in it go unnoticed.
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
                If Me.Box.Equals(.Box) = False Then Return False
                If Me.CustomPaper.Equals(.CustomPaper) = False Then Return False
                If Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) = False Then Return False
            End With
            ' Reached only when every child compared equal.
            Return True
        End Function

#End Region

    End Class
End Namespace
