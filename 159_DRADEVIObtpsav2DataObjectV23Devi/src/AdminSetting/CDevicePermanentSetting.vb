' Holds a device's permanent administrative settings in one container, with a separate sub-object
' for each area, from print, copy, scan and fax through power, security, counters and network fax.
' Each of the 22 sub-objects is created with defaults when the container is constructed. Each is
' exposed through a read/write property, so XmlSerializer can write and rebuild the whole tree.
' Copy builds a duplicate by calling every sub-object's own Copy, and Equals checks the same 22
' sub-objects in the same order, stopping at the first one that differs. To add an area, add its
' field, property, Copy line and Equals check together, or copies and comparisons will silently
' ignore it.
Imports System.Xml.Serialization

Namespace AdminSetting

    ''' <summary>
    ''' Gives the serialized type this XML namespace; changing the string changes the XML that is
    ''' written, and existing documents must match it to be read back.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting")> _
    Public Class CDevicePermanentSetting

        ''' <summary>
        ''' Every field is set at its declaration, so a fresh instance never returns Nothing from a
        ''' getter. A property is only Nothing if a caller assigns Nothing to it, and Copy or Equals
        ''' would then throw a NullReferenceException on that member.
        ''' </summary>
        Private myPrintSetting As Permanent.CPrintSetting = New Permanent.CPrintSetting
        Private myCopySetting As Permanent.CCopySetting = New Permanent.CCopySetting
        Private myScan As Permanent.CScan = New Permanent.CScan
        Private myFax As Permanent.CPermanentFax = New Permanent.CPermanentFax
        Private myIfax As Permanent.CPermanentIfax = New Permanent.CPermanentIfax
        Private mySystemPermanentSetting As Permanent.CSystemPermanentSetting = New Permanent.CSystemPermanentSetting
        Private myPanel As Permanent.CPanel = New Permanent.CPanel
        Private myPower As Permanent.CPower = New Permanent.CPower
        Private myDateTimeSetting As Permanent.CDateTimeSetting = New Permanent.CDateTimeSetting
        Private myAlert As Permanent.CAlert = New Permanent.CAlert
        Private myWeeklyTimer As Permanent.CWeeklyTimer = New Permanent.CWeeklyTimer
        Private myImageAdjust As Permanent.CPermanentImageAdjust = New Permanent.CPermanentImageAdjust
        Private myPaperFeedTray As Permanent.CPaperFeedTray = New Permanent.CPaperFeedTray
        ' For Paper Priority Common Setting
        Private myCommonPaperHandling As Permanent.CCommonPaperHandling = New Permanent.CCommonPaperHandling

        Private myOperationLevel As Permanent.COperationLevel = New Permanent.COperationLevel
        Private myScannerImageArea As Permanent.CScannerImageArea = New Permanent.CScannerImageArea
        Private mySecurity As Permanent.CSecurity = New Permanent.CSecurity

        Private myCounter As Permanent.CCounter = New Permanent.CCounter

        Private myAdmin As Permanent.CAdmin = New Permanent.CAdmin

        Private myTsi As Permanent.CTsi = New Permanent.CTsi

        'V23-V20 created for RFC-201, 204, 205, 206, 404
        Dim myWorkingDaySetting As Permanent.CWorkingDaySetting = New Permanent.CWorkingDaySetting

        ''' <summary>
        ''' The working-day field above uses Dim rather than Private; at class level Dim still means
        ''' Private, so that field is reached only through its public property and is serialized,
        ''' copied and compared like the rest.
        ''' </summary>
        Private myNetworkFaxPermanentInf As Permanent.CNetworkFaxPermanentInf = New Permanent.CNetworkFaxPermanentInf

        ''' <summary>
        ''' Each getter returns the stored reference, not a copy, so changes made through the
        ''' returned object alter this container's state directly.
        ''' </summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal value As Permanent.CPrintSetting)
                ' The setter stores the caller's object as it is; afterwards the caller and this
                ' container share it, and Copy is the way to get an independent instance.
                myPrintSetting = value
            End Set
        End Property

        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal value As Permanent.CCopySetting)
                myCopySetting = value
            End Set
        End Property

        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal value As Permanent.CScan)
                myScan = value
            End Set
        End Property

        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal value As Permanent.CPermanentFax)
                myFax = value
            End Set
        End Property

        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As Permanent.CPermanentIfax)
                myIfax = value
            End Set
        End Property

        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
        End Property

        Public Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal value As Permanent.CPanel)
                myPanel = value
            End Set
        End Property

        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal value As Permanent.CPower)
                myPower = value
            End Set
        End Property

        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal value As Permanent.CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property

        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As Permanent.CAlert)
                myAlert = value
            End Set
        End Property

        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As Permanent.CWeeklyTimer)
                myWeeklyTimer = value
            End Set
        End Property

        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As Permanent.CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property

        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As Permanent.CPaperFeedTray)
                myPaperFeedTray = value
            End Set
        End Property

        ' For Paper Priority Common Setting
        ''' <summary>
        ''' Include the settings for Paper Priority Setting.
        ''' </summary>
        ''' <value>See Permanent.CCommonPaperHandling.</value>
        ''' <returns>Permanent.CCommonPaperHandling</returns>
        ''' <remarks>Support 1 cassette common setting.</remarks>
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property

        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As Permanent.COperationLevel)
                myOperationLevel = value
            End Set
        End Property

        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As Permanent.CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property

        Public Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal value As Permanent.CSecurity)
                mySecurity = value
            End Set
        End Property

        Public Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal value As Permanent.CCounter)
                myCounter = value
            End Set
        End Property

        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As Permanent.CAdmin)
                myAdmin = value
            End Set
        End Property

        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As Permanent.CTsi)
                myTsi = value
            End Set
        End Property

        'V23-V20 created for RFC-201, 204, 205, 206, 404
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set

        End Property

        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set

        End Property

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor. The field initializers have
        ''' already built the default sub-objects before its body runs, so during deserialization
        ''' any area missing from the XML keeps those defaults.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Builds a duplicate whose sub-objects come from each area's own Copy, so how deep the
        ''' copy goes is decided by those Copy methods. Every area property must be non-Nothing,
        ''' because each one is dereferenced to call Copy.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting

            ' The new instance's constructor creates default sub-objects, which the assignments
            ' below replace one by one. An area left out of this block would keep its default
            ' instead of the source's value.
            Dim objInfo As New CDevicePermanentSetting()
            With objInfo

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
                ' For Paper Priority Common Setting
                .CommonPaperHandling = Me.CommonPaperHandling.Copy

                .OperationLevel = Me.OperationLevel.Copy
                .ScannerImageArea = Me.ScannerImageArea.Copy
                .Security = Me.Security.Copy

                .Counter = Me.Counter.Copy

                .Admin = Me.Admin.Copy

                .Tsi = Me.Tsi.Copy
                'V23-V20 created for RFC-201, 204, 205, 206, 404
                .WorkingDaySetting = Me.WorkingDaySetting.Copy
                ' This is the last assignment, matching the field order. Any area added to the
                ' class must also be copied here, or the duplicate keeps the constructor's default
                ' for it.
                .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy

            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' Compares two containers area by area by calling each sub-object's Equals, in the same
        ''' order as Copy. This method takes the concrete type, so calls made through an
        ''' Object-typed reference do not reach it and use Object.Equals instead.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean

            ' objInfo must not be Nothing: the first member access on it throws a
            ' NullReferenceException before any comparison is made.
            With objInfo


                ' Returns at the first mismatch, so later areas are not evaluated. For example, if
                ' only Power differs, the seven areas from PrintSetting to Panel compare equal,
                ' the Power check returns False, and the remaining 14 are skipped.
                If Not Me.PrintSetting.Equals(.PrintSetting) Then
                    Return False
                End If
                If Not Me.CopySetting.Equals(.CopySetting) Then
                    Return False
                End If
                If Not Me.Scan.Equals(.Scan) Then
                    Return False
                End If
                If Not Me.Fax.Equals(.Fax) Then
                    Return False
                End If
                If Not Me.Ifax.Equals(.Ifax) Then
                    Return False
                End If
                If Not Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) Then
                    Return False
                End If
                If Not Me.Panel.Equals(.Panel) Then
                    Return False
                End If
                If Not Me.Power.Equals(.Power) Then
                    Return False
                End If
                If Not Me.DateTimeSetting.Equals(.DateTimeSetting) Then
                    Return False
                End If
                If Not Me.Alert.Equals(.Alert) Then
                    Return False
                End If
                If Not Me.WeeklyTimer.Equals(.WeeklyTimer) Then
                    Return False
                End If
                If Not Me.ImageAdjust.Equals(.ImageAdjust) Then
                    Return False
                End If
                If Not Me.PaperFeedTray.Equals(.PaperFeedTray) Then
                    Return False
                End If
                ' For Paper Priority Common Setting
                If Not Me.CommonPaperHandling.Equals(.CommonPaperHandling) Then
                    Return False
                End If

                If Not Me.OperationLevel.Equals(.OperationLevel) Then
                    Return False
                End If
                If Not Me.ScannerImageArea.Equals(.ScannerImageArea) Then
                    Return False
                End If
                If Not Me.Security.Equals(.Security) Then
                    Return False
                End If
                If Not Me.Counter.Equals(.Counter) Then
                    Return False
                End If
                If Not Me.Admin.Equals(.Admin) Then
                    Return False
                End If

                If Not Me.Tsi.Equals(.Tsi) Then
                    Return False
                End If

                'V23-V20 created for RFC-201, 204, 205, 206, 404
                If Not Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then
                    Return False
                End If

                ' Final check; an area added after this field needs its own comparison here, or
                ' differences in it will not make two containers unequal.
                If Not Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then
                    Return False
                End If

            End With

            ' Reached only when all 22 area comparisons succeed.
            Return True

        End Function

    End Class

End Namespace
