' Holds the device's permanent settings as 27 sub-setting objects, each created by its field
' initializer and exposed through a plain read/write property. Copy builds a fresh instance and
' replaces each default sub-object with the result of that sub-object's own Copy. Equals walks the
' same 27 properties in the same order and stops at the first sub-object whose Equals returns
' False. Both methods call members on every property without checking for Nothing, so they rely on
' the field initializers and on callers never assigning Nothing through a setter. Any property
' added here needs a matching line in both Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting
    Public Class CDevicePermanentSetting

        ''' <summary>
        ''' Built by its initializer when the object is constructed, so this getter does not return
        ''' Nothing unless the setter was given Nothing; the same holds for every field below.
        ''' </summary>
        Private myPrintSetting As New Permanent.CPrintSetting
        ''' <summary>
        ''' The setter stores whatever value is passed, with no Nothing check, and Copy and Equals
        ''' later call methods on that value directly.
        ''' </summary>
        Public Property PrintSetting() As Permanent.CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal Value As Permanent.CPrintSetting)
                myPrintSetting = Value
            End Set
        End Property

        Private myCopySetting As New Permanent.CCopySetting
        Public Property CopySetting() As Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal Value As Permanent.CCopySetting)
                myCopySetting = Value
            End Set
        End Property

        Private myScan As New Permanent.CScan
        Public Property Scan() As Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal Value As Permanent.CScan)
                myScan = Value
            End Set
        End Property

        Private myFax As New Permanent.CPermanentFax
        Public Property Fax() As Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal Value As Permanent.CPermanentFax)
                myFax = Value
            End Set
        End Property

        Private myIfax As New Permanent.CPermanentIfax
        Public Property Ifax() As Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal Value As Permanent.CPermanentIfax)
                myIfax = Value
            End Set
        End Property

        Private mySystemPermanentSetting As New Permanent.CSystemPermanentSetting
        Public Property SystemPermanentSetting() As Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal Value As Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = Value
            End Set
        End Property

        Private myPanel As New Permanent.CPanel
        Public Property Panel() As Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal Value As Permanent.CPanel)
                myPanel = Value
            End Set
        End Property

        Private myPower As New Permanent.CPower
        Public Property Power() As Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal Value As Permanent.CPower)
                myPower = Value
            End Set
        End Property

        Private myDateTimeSetting As New Permanent.CDateTimeSetting
        Public Property DateTimeSetting() As Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal Value As Permanent.CDateTimeSetting)
                myDateTimeSetting = Value
            End Set
        End Property

        Private myAlert As New Permanent.CAlert
        Public Property Alert() As Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal Value As Permanent.CAlert)
                myAlert = Value
            End Set
        End Property

        Private myWeeklyTimer As New Permanent.CWeeklyTimer
        Public Property WeeklyTimer() As Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal Value As Permanent.CWeeklyTimer)
                myWeeklyTimer = Value
            End Set
        End Property

        Private myImageAdjust As New Permanent.CPermanentImageAdjust
        Public Property ImageAdjust() As Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal Value As Permanent.CPermanentImageAdjust)
                myImageAdjust = Value
            End Set
        End Property

        Private myPaperFeedTray As New Permanent.CPaperFeedTray
        Public Property PaperFeedTray() As Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal Value As Permanent.CPaperFeedTray)
                myPaperFeedTray = Value
            End Set
        End Property

        Private myCommonPaperHandling As New Permanent.CCommonPaperHandling
        Public Property CommonPaperHandling() As Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal Value As Permanent.CCommonPaperHandling)
                myCommonPaperHandling = Value
            End Set
        End Property

        Private myOperationLevel As New Permanent.COperationLevel
        Public Property OperationLevel() As Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal Value As Permanent.COperationLevel)
                myOperationLevel = Value
            End Set
        End Property

        Private myScannerImageArea As New Permanent.CScannerImageArea
        Public Property ScannerImageArea() As Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal Value As Permanent.CScannerImageArea)
                myScannerImageArea = Value
            End Set
        End Property

        Private mySecurity As New Permanent.CSecurity
        Public Property Security() As Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal Value As Permanent.CSecurity)
                mySecurity = Value
            End Set
        End Property

        Private myCounter As New Permanent.CCounter
        Public Property Counter() As Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal Value As Permanent.CCounter)
                myCounter = Value
            End Set
        End Property

        Private myAdmin As New Permanent.CAdmin
        Public Property Admin() As Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal Value As Permanent.CAdmin)
                myAdmin = Value
            End Set
        End Property

        Private myTsi As New Permanent.CTsi
        Public Property Tsi() As Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal Value As Permanent.CTsi)
                myTsi = Value
            End Set
        End Property

        Private myWorkingDaySetting As New Permanent.CWorkingDaySetting
        Public Property WorkingDaySetting() As Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal Value As Permanent.CWorkingDaySetting)
                myWorkingDaySetting = Value
            End Set
        End Property

        Private myNetworkFaxPermanentInf As New Permanent.CNetworkFaxPermanentInf
        Public Property NetworkFaxPermanentInf() As Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal Value As Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = Value
            End Set
        End Property

        Private myReferLicenceSetting As New Permanent.CReferLicenceSetting
        Public Property ReferLicenceSetting() As Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal Value As Permanent.CReferLicenceSetting)
                myReferLicenceSetting = Value
            End Set
        End Property

        Private myAuthDeviceSetting As New Permanent.CAuthDeviceSetting
        Public Property AuthDeviceSetting() As Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal Value As Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = Value
            End Set
        End Property

        Private myHeaderFooterInf As New Permanent.CHeaderFooterInf
        Public Property HeaderFooterInf() As Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal Value As Permanent.CHeaderFooterInf)
                myHeaderFooterInf = Value
            End Set
        End Property

        Private myFileListStamp As New Permanent.CFileListStamp
        Public Property FileListStamp() As Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal Value As Permanent.CFileListStamp)
                myFileListStamp = Value
            End Set
        End Property

        ''' <summary>
        ''' This is the last field; Copy and Equals handle the fields in this same declaration
        ''' order.
        ''' </summary>
        Private myBox As New Permanent.CBox
        Public Property Box() As Permanent.CBox
            Get
                Return myBox
            End Get
            Set(ByVal Value As Permanent.CBox)
                myBox = Value
            End Set
        End Property

        ''' <summary>
        ''' The body is empty because all 27 sub-objects are already built by the field
        ''' initializers, which VB runs as part of this constructor. That is why New
        ''' CDevicePermanentSetting in Copy starts fully populated.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Returns a separate instance whose sub-objects come from each sub-object's own Copy, so
        ''' how deep the copy goes depends on those Copy methods.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' Starts from a default-constructed instance whose 27 default sub-objects are each
            ' overwritten below; a property left out of this list would come out as a fresh
            ' default rather than a copy of this object's value.
            Dim myObj As New CDevicePermanentSetting
            With myObj
                ' The unqualified name reads this instance's property, and the dot-qualified name
                ' inside With writes the new object's property. If this instance's PrintSetting
                ' has been set to Nothing, this call raises NullReferenceException and no copy is
                ' returned; the same applies to each line below.
                .PrintSetting = PrintSetting.Copy()
                .CopySetting = CopySetting.Copy()
                .Scan = Scan.Copy()
                .Fax = Fax.Copy()
                .Ifax = Ifax.Copy()
                ' Each line reads only from this instance and writes only to myObj, so the source
                ' object is left as it was.
                .SystemPermanentSetting = SystemPermanentSetting.Copy()
                .Panel = Panel.Copy()
                .Power = Power.Copy()
                .DateTimeSetting = DateTimeSetting.Copy()
                .Alert = Alert.Copy()
                .WeeklyTimer = WeeklyTimer.Copy()
                .ImageAdjust = ImageAdjust.Copy()
                .PaperFeedTray = PaperFeedTray.Copy()
                .CommonPaperHandling = CommonPaperHandling.Copy()
                .OperationLevel = OperationLevel.Copy()
                .ScannerImageArea = ScannerImageArea.Copy()
                .Security = Security.Copy()
                .Counter = Counter.Copy()
                .Admin = Admin.Copy()
                .Tsi = Tsi.Copy()
                .WorkingDaySetting = WorkingDaySetting.Copy()
                .NetworkFaxPermanentInf = NetworkFaxPermanentInf.Copy()
                .ReferLicenceSetting = ReferLicenceSetting.Copy()
                .AuthDeviceSetting = AuthDeviceSetting.Copy()
                .HeaderFooterInf = HeaderFooterInf.Copy()
                .FileListStamp = FileListStamp.Copy()
                ' Box is the last of the 27; the list follows the same order as the property
                ' declarations and as Equals, which makes a missing entry easy to spot when
                ' comparing the three.
                .Box = Box.Copy()
            End With
            ' The result holds no sub-object in common with this instance only if every
            ' sub-object's Copy returns a new object.
            Return myObj
        End Function

        ''' <summary>
        ''' Declared Overloads, not Overrides, so this version is chosen only when the argument's
        ''' static type is CDevicePermanentSetting; a call with an Object-typed argument binds to
        ''' the inherited Object.Equals(Object) instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' A Nothing argument is not checked: With accepts it, and the first member access on
            ' the next line raises NullReferenceException.
            With objInfo
                ' Each line passes objInfo's matching sub-object to this sub-object's Equals and
                ' returns False on the first mismatch, so later sub-objects are not compared. For
                ' example, if Fax differs, Ifax through Box are never examined.
                If PrintSetting.Equals(.PrintSetting) = False Then Return False
                If CopySetting.Equals(.CopySetting) = False Then Return False
                If Scan.Equals(.Scan) = False Then Return False
                If Fax.Equals(.Fax) = False Then Return False
                If Ifax.Equals(.Ifax) = False Then Return False
                ' Which Equals overload runs on each line depends on the sub-object's own type, so
                ' the meaning of equal differs from one setting group to another.
                If SystemPermanentSetting.Equals(.SystemPermanentSetting) = False Then Return False
                If Panel.Equals(.Panel) = False Then Return False
                If Power.Equals(.Power) = False Then Return False
                If DateTimeSetting.Equals(.DateTimeSetting) = False Then Return False
                If Alert.Equals(.Alert) = False Then Return False
                If WeeklyTimer.Equals(.WeeklyTimer) = False Then Return False
                If ImageAdjust.Equals(.ImageAdjust) = False Then Return False
                If PaperFeedTray.Equals(.PaperFeedTray) = False Then Return False
                If CommonPaperHandling.Equals(.CommonPaperHandling) = False Then Return False
                If OperationLevel.Equals(.OperationLevel) = False Then Return False
                If ScannerImageArea.Equals(.ScannerImageArea) = False Then Return False
                If Security.Equals(.Security) = False Then Return False
                If Counter.Equals(.Counter) = False Then Return False
                If Admin.Equals(.Admin) = False Then Return False
                If Tsi.Equals(.Tsi) = False Then Return False
                If WorkingDaySetting.Equals(.WorkingDaySetting) = False Then Return False
                If NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) = False Then Return False
                If ReferLicenceSetting.Equals(.ReferLicenceSetting) = False Then Return False
                If AuthDeviceSetting.Equals(.AuthDeviceSetting) = False Then Return False
                If HeaderFooterInf.Equals(.HeaderFooterInf) = False Then Return False
                If FileListStamp.Equals(.FileListStamp) = False Then Return False
                ' Box is compared last, matching its place in Copy; a new property must be added
                ' here too, or two objects that differ only in it will compare equal.
                If Box.Equals(.Box) = False Then Return False
            End With
            ' Reached only when all 27 comparisons succeeded.
            Return True
        End Function

    End Class
End Namespace
