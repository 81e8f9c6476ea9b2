' Holds the permanent device settings as twenty-nine separate groups from the Permanent namespace,
' each kept in its own field behind a read/write property, and adds cloning and comparison of the
' whole set. Every field is created with New when the object is built, so a fresh instance has no
' Nothing groups until a caller assigns one through a setter. Copy and Equals walk the same
' twenty-nine groups in the same order and hand each group to that group's own Copy or Equals. A
' group added to this class must also be added as a property and to both Copy and Equals, or it
' will be left out of clones and comparisons.
Namespace AdminSetting
    Public Class CDevicePermanentSetting

        ''' <summary>
        ''' Each group is initialised inline rather than in New, so the instance already exists
        ''' before the empty constructor body runs and every getter returns an object on a freshly
        ''' built container.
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

        ''' <summary>
        ''' This group is set apart from the others but is handled the same way: it is the last
        ''' group cloned in Copy and the last one compared in Equals.
        ''' </summary>
        Private myUbiquitousPrintSetting As New Permanent.CUbiquitousPrintSetting

        ''' <summary>
        ''' Setters store whatever value they receive, including Nothing, and nothing later replaces
        ''' it; a Nothing group makes Copy and Equals throw NullReferenceException when they reach
        ''' it.
        ''' </summary>
        Property PrintSetting() As Permanent.CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal Value As Permanent.CPrintSetting)
                myPrintSetting = Value
            End Set
        End Property

        Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal Value As Permanent.CCopySetting)
                myCopySetting = Value
            End Set
        End Property

        Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal Value As Permanent.CScan)
                myScan = Value
            End Set
        End Property

        Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal Value As Permanent.CPermanentFax)
                myFax = Value
            End Set
        End Property

        Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal Value As Permanent.CPermanentIfax)
                myIfax = Value
            End Set
        End Property

        Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal Value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = Value
            End Set
        End Property

        Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal Value As Permanent.CPanel)
                myPanel = Value
            End Set
        End Property

        Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal Value As Permanent.CPower)
                myPower = Value
            End Set
        End Property

        Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal Value As Permanent.CDateTimeSetting)
                myDateTimeSetting = Value
            End Set
        End Property

        Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal Value As Permanent.CAlert)
                myAlert = Value
            End Set
        End Property

        Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal Value As Permanent.CWeeklyTimer)
                myWeeklyTimer = Value
            End Set
        End Property

        Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal Value As Permanent.CPermanentImageAdjust)
                myImageAdjust = Value
            End Set
        End Property

        Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal Value As Permanent.CPaperFeedTray)
                myPaperFeedTray = Value
            End Set
        End Property

        Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal Value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = Value
            End Set
        End Property

        Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal Value As Permanent.COperationLevel)
                myOperationLevel = Value
            End Set
        End Property

        Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal Value As Permanent.CScannerImageArea)
                myScannerImageArea = Value
            End Set
        End Property

        Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal Value As Permanent.CSecurity)
                mySecurity = Value
            End Set
        End Property


        Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal Value As Permanent.CCounter)
                myCounter = Value
            End Set
        End Property

        Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal Value As Permanent.CAdmin)
                myAdmin = Value
            End Set
        End Property

        Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal Value As Permanent.CTsi)
                myTsi = Value
            End Set
        End Property

        Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal Value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = Value
            End Set
        End Property

        Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal Value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = Value
            End Set
        End Property

        Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal Value As Permanent.CReferLicenceSetting)
                myReferLicenceSetting = Value
            End Set
        End Property

        Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal Value As Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = Value
            End Set
        End Property

        Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal Value As Permanent.CHeaderFooterInf)
                myHeaderFooterInf = Value
            End Set
        End Property

        ''' <summary>
        ''' These later properties spell out Public and Me. explicitly, but a property in a class
        ''' with no access modifier is Public as well, so all twenty-nine groups are equally
        ''' reachable.
        ''' </summary>
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return Me.myFileListStamp
            End Get
            Set(ByVal Value As Permanent.CFileListStamp)
                Me.myFileListStamp = Value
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
            Set(ByVal Value As Permanent.CCustomPaper)
                myCustomPaper = Value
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
        ''' The body is empty because all group instances come from the field initialisers above,
        ''' which run as part of construction before this body.
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' Builds the clone by constructing a fresh container, then replacing each of its default
        ''' groups with the result of the matching source group's Copy; the source object is only
        ''' read. How deep the clone goes is decided by each group's own Copy, not here.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The default groups this constructor creates are all discarded by the assignments
            ' below; constructing the object is what gives the clone its own container.
            Dim objInfo As New CDevicePermanentSetting

            ' Each line reads one group of Me and writes the matching group of the clone; if any
            ' source group is Nothing, the call to its Copy throws and no clone is returned.
            objInfo.PrintSetting = Me.PrintSetting.Copy
            objInfo.CopySetting = Me.CopySetting.Copy
            objInfo.Scan = Me.Scan.Copy
            objInfo.Fax = Me.Fax.Copy
            objInfo.Ifax = Me.Ifax.Copy
            objInfo.SystemPermanentSetting = Me.SystemPermanentSetting.Copy
            objInfo.Panel = Me.Panel.Copy
            objInfo.Power = Me.Power.Copy
            objInfo.DateTimeSetting = Me.DateTimeSetting.Copy
            objInfo.Alert = Me.Alert.Copy
            objInfo.WeeklyTimer = Me.WeeklyTimer.Copy
            objInfo.ImageAdjust = Me.ImageAdjust.Copy
            objInfo.PaperFeedTray = Me.PaperFeedTray.Copy
            objInfo.CommonPaperHandling = Me.CommonPaperHandling.Copy
            objInfo.OperationLevel = Me.OperationLevel.Copy
            objInfo.ScannerImageArea = Me.ScannerImageArea.Copy
            objInfo.Security = Me.Security.Copy
            objInfo.Counter = Me.Counter.Copy
            objInfo.Admin = Me.Admin.Copy
            objInfo.Tsi = Me.Tsi.Copy
            objInfo.WorkingDaySetting = Me.WorkingDaySetting.Copy
            objInfo.NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy
            objInfo.ReferLicenceSetting = Me.ReferLicenceSetting.Copy
            objInfo.AuthDeviceSetting = Me.AuthDeviceSetting.Copy
            objInfo.HeaderFooterInf = Me.HeaderFooterInf.Copy
            objInfo.FileListStamp = Me.FileListStamp.Copy
            objInfo.Box = Me.Box.Copy
            objInfo.CustomPaper = Me.CustomPaper.Copy
            ' This is the last of the twenty-nine groups, so any group added to the class needs
            ' its own line here too.
            objInfo.UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy

            ' The returned container holds only the results of the Copy calls and never one of
            ' Me's group fields directly.
            Return objInfo

        End Function

        ''' <summary>
        ''' Compares two settings containers group by group using each group's Equals, and returns
        ''' True only if all twenty-nine match. The container has no state besides its groups, so
        ''' two different instances with matching groups compare equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' objInfo must not be Nothing, because the With block dereferences it on the first
            ' check and would throw NullReferenceException instead of returning False.
            With objInfo
                ' The empty Then branch means "matched, go on", and only a mismatch leaves the
                ' function. The checks run in field order and stop at the first difference. For
                ' example, if PrintSetting matches but CopySetting differs, False is returned
                ' after two comparisons and the remaining twenty-seven groups are never compared.
                If Me.PrintSetting.Equals(.PrintSetting) Then
                Else
                    Return False
                End If
                If Me.CopySetting.Equals(.CopySetting) Then
                Else
                    Return False
                End If
                If Me.Scan.Equals(.Scan) Then
                Else
                    Return False
                End If
                If Me.Fax.Equals(.Fax) Then
                Else
                    Return False
                End If
                If Me.Ifax.Equals(.Ifax) Then
                Else
                    Return False
                End If
                If Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) Then
                Else
                    Return False
                End If
                If Me.Panel.Equals(.Panel) Then
                Else
                    Return False
                End If
                If Me.Power.Equals(.Power) Then
                Else
                    Return False
                End If
                If Me.DateTimeSetting.Equals(.DateTimeSetting) Then
                Else
                    Return False
                End If
                If Me.Alert.Equals(.Alert) Then
                Else
                    Return False
                End If
                If Me.WeeklyTimer.Equals(.WeeklyTimer) Then
                Else
                    Return False
                End If
                If Me.ImageAdjust.Equals(.ImageAdjust) Then
                Else
                    Return False
                End If
                If Me.PaperFeedTray.Equals(.PaperFeedTray) Then
                Else
                    Return False
                End If
                If Me.CommonPaperHandling.Equals(.CommonPaperHandling) Then
                Else
                    Return False
                End If
                If Me.OperationLevel.Equals(.OperationLevel) Then
                Else
                    Return False
                End If
                If Me.ScannerImageArea.Equals(.ScannerImageArea) Then
                Else
                    Return False
                End If
                If Me.Security.Equals(.Security) Then
                Else
                    Return False
                End If
                If Me.Counter.Equals(.Counter) Then
                Else
                    Return False
                End If
                If Me.Admin.Equals(.Admin) Then
                Else
                    Return False
                End If
                If Me.Tsi.Equals(.Tsi) Then
                Else
                    Return False
                End If
                If Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then
                Else
                    Return False
                End If
                If Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then
                Else
                    Return False
                End If
                If Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) Then
                Else
                    Return False
                End If
                If Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) Then
                Else
                    Return False
                End If
                If Me.HeaderFooterInf.Equals(.HeaderFooterInf) Then
                Else
                    Return False
                End If
                If Me.FileListStamp.Equals(.FileListStamp) Then
                Else
                    Return False
                End If
                ' The comparison order matches Copy's assignment order, so a clone from Copy
                ' compares equal to its source as long as each group's Copy and Equals agree with
                ' each other.
                If Me.Box.Equals(.Box) Then
                Else
                    Return False
                End If
                If Me.CustomPaper.Equals(.CustomPaper) Then
                Else
                    Return False
                End If
                ' This is the last check; getting past it means every group reported equal.
                If Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) Then
                Else
                    Return False
                End If
            End With
            ' Reached only when none of the twenty-nine checks returned early.
            Return True
        End Function

    End Class
End Namespace
