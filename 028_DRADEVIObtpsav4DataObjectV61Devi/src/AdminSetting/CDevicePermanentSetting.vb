' Groups a device's permanent administrator settings into one object that holds twenty-nine
' sub-setting objects, each kept in a private field behind a read-write property. The constructor
' fills every slot with a new default object, so a fresh instance holds no Nothing slot, and the
' setters let callers swap any slot for another object. Copy builds a new instance and replaces
' each slot with the result of that slot's own Copy. Equals walks the slots in the same fixed
' order, delegates to each slot's own Equals and stops at the first mismatch. Both methods read
' every slot of this instance, so they rely on none of them having been set to Nothing.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent
#End Region

Namespace AdminSetting
    ''' <summary>
    ''' Holds no rules of its own beyond construction, copying and comparison. The values and checks
    ''' of each setting area belong to its own Permanent type, and this class only aggregates them
    ''' and forwards Copy and Equals to them.
    ''' </summary>
    Public Class CDevicePermanentSetting
#Region "Attributes"
        ''' <summary>
        ''' Each field backs the property of the same area further down. The fields are private, so
        ''' outside code reaches them only through those properties, and the constructor is the one
        ''' place that sets them all at once.
        ''' </summary>
        Private myPrintSetting As Permanent.CPrintSetting
        Private myCopySetting As Permanent.CCopySetting
        Private myScan As Permanent.CScan
        Private myFax As Permanent.CPermanentFax
        Private myIfax As Permanent.CPermanentIfax
        Private mySystemPermanentSetting As Permanent.CSystemPermanentSetting
        Private myPanel As Permanent.CPanel
        Private myPower As Permanent.CPower
        Private myDateTimeSetting As Permanent.CDateTimeSetting
        Private myAlert As Permanent.CAlert

        ''' <summary>
        ''' These fields follow the same pattern as those above. Adding a new area means touching
        ''' five places: the field list, a property, the constructor, Copy and Equals. A slot missed
        ''' in the constructor stays Nothing, one missed in Copy keeps only the constructor's
        ''' default in every copy, and one missed in Equals is ignored when objects are compared.
        ''' </summary>
        Private myWeeklyTimer As Permanent.CWeeklyTimer
        Private myImageAdjust As Permanent.CPermanentImageAdjust
        Private myPaperFeedTray As Permanent.CPaperFeedTray
        Private myCommonPaperHandling As Permanent.CCommonPaperHandling
        Private myOperationLevel As Permanent.COperationLevel
        Private myScannerImageArea As Permanent.CScannerImageArea
        Private mySecurity As Permanent.CSecurity
        Private myCounter As Permanent.CCounter
        Private myAdmin As Permanent.CAdmin
        Private myTsi As Permanent.CTsi
        Private myWorkingDaySetting As Permanent.CWorkingDaySetting

        ''' <summary>
        ''' The same single-object-per-area pattern continues here, with one field per type and no
        ''' collections.
        ''' </summary>
        Private myNetworkFaxPermanentInf As Permanent.CNetworkFaxPermanentInf
        Private myReferLicenceSetting As Permanent.CReferLicenceSetting
        Private myAuthDeviceSetting As Permanent.CAuthDeviceSetting
        Private myHeaderFooterInf As Permanent.CHeaderFooterInf
        Private myFileListStamp As Permanent.CFileListStamp

        ''' <summary>
        ''' Held like every other slot: one object, created by the constructor and replaced through
        ''' its property.
        ''' </summary>
        Private myBox As Permanent.CBox

        ''' <summary>
        ''' The last two slots. They are also the last entries in the constructor, Copy and Equals,
        ''' so new slots are easiest to keep in step if they are added after these in all five
        ''' places.
        ''' </summary>
        Private myCustomPaper As Permanent.CCustomPaper
        Private myUbiquitousPrintSetting As Permanent.CUbiquitousPrintSetting


#End Region
#Region "Properties"
        ''' <summary>
        ''' The setters in this region store the object they are given as is, with no Copy taken and
        ''' no check for Nothing. A Nothing slot is accepted here but makes the later Copy or Equals
        ''' call on this instance fail with a NullReferenceException when that slot is read.
        ''' </summary>
        Public Property PrintSetting() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPrintSetting
            Get
                ' Returns the held object directly rather than a copy. Callers who need an
                ' independent snapshot of the whole setting should call Copy on this object
                ' instead.
                Return myPrintSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPrintSetting)
                myPrintSetting = Value
            End Set
        End Property
        Public Property CopySetting() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CCopySetting)
                myCopySetting = Value
            End Set
        End Property
        Public Property Scan() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CScan)
                myScan = Value
            End Set
        End Property
        ''' <summary>
        ''' Fax and Ifax hold the Permanent-prefixed types CPermanentFax and CPermanentIfax, which
        ''' are distinct from the plain-named types used by the other slots.
        ''' </summary>
        Public Property Fax() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPermanentFax)
                myFax = Value
            End Set
        End Property
        Public Property Ifax() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPermanentIfax)
                myIfax = Value
            End Set
        End Property
        Public Property SystemPermanentSetting() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = Value
            End Set
        End Property
        Public Property Panel() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPanel)
                myPanel = Value
            End Set
        End Property
        Public Property Power() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPower)
                myPower = Value
            End Set
        End Property
        Public Property DateTimeSetting() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CDateTimeSetting)
                myDateTimeSetting = Value
            End Set
        End Property
        Public Property Alert() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CAlert)
                myAlert = Value
            End Set
        End Property
        Public Property WeeklyTimer() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer)
                myWeeklyTimer = Value
            End Set
        End Property
        ''' <summary>
        ''' ImageAdjust likewise holds CPermanentImageAdjust. The property name and the type name
        ''' differ, so search for the type name when tracing where this slot is built or copied.
        ''' </summary>
        Public Property ImageAdjust() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPermanentImageAdjust)
                myImageAdjust = Value
            End Set
        End Property
        Public Property PaperFeedTray() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CPaperFeedTray)
                myPaperFeedTray = Value
            End Set
        End Property
        Public Property CommonPaperHandling() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CCommonPaperHandling)
                myCommonPaperHandling = Value
            End Set
        End Property
        Public Property OperationLevel() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.COperationLevel)
                myOperationLevel = Value
            End Set
        End Property
        Public Property ScannerImageArea() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CScannerImageArea)
                myScannerImageArea = Value
            End Set
        End Property
        Public Property Security() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CSecurity)
                mySecurity = Value
            End Set
        End Property
        Public Property Counter() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CCounter)
                myCounter = Value
            End Set
        End Property
        Public Property Admin() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CAdmin)
                myAdmin = Value
            End Set
        End Property
        Public Property Tsi() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CTsi)
                myTsi = Value
            End Set
        End Property
        Public Property WorkingDaySetting() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWorkingDaySetting)
                myWorkingDaySetting = Value
            End Set
        End Property
        Public Property NetworkFaxPermanentInf() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = Value
            End Set
        End Property
        Public Property ReferLicenceSetting() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CReferLicenceSetting)
                myReferLicenceSetting = Value
            End Set
        End Property
        Public Property AuthDeviceSetting() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = Value
            End Set
        End Property
        Public Property HeaderFooterInf() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CHeaderFooterInf)
                myHeaderFooterInf = Value
            End Set
        End Property
        Public Property FileListStamp() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CFileListStamp)
                myFileListStamp = Value
            End Set
        End Property
        Public Property Box() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CBox
            Get
                Return myBox
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CBox)
                myBox = Value
            End Set
        End Property
        Public Property CustomPaper() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CCustomPaper
            Get
                Return myCustomPaper
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CCustomPaper)
                myCustomPaper = Value
            End Set
        End Property
        Public Property UbiquitousPrintSetting() As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CUbiquitousPrintSetting
            Get
                Return myUbiquitousPrintSetting
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CUbiquitousPrintSetting)
                myUbiquitousPrintSetting = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Allocates one default object per slot, in field-list order, so every property reads
        ''' non-Nothing right after construction. Copy also calls this constructor, so each copy
        ''' first builds twenty-nine default objects and then discards them.
        ''' </summary>
        Public Sub New()
#Region "Instant Setting"
            'Instant call
            myPrintSetting = New Permanent.CPrintSetting
            ' Each remaining slot gets a new default instance of its own type. No slot shares an
            ' object with another slot or with any other CDevicePermanentSetting.
            myCopySetting = New Permanent.CCopySetting
            myScan = New Permanent.CScan
            myFax = New Permanent.CPermanentFax
            myIfax = New Permanent.CPermanentIfax
            mySystemPermanentSetting = New Permanent.CSystemPermanentSetting
            myPanel = New Permanent.CPanel
            myPower = New Permanent.CPower
            myDateTimeSetting = New Permanent.CDateTimeSetting
            myAlert = New Permanent.CAlert
            myWeeklyTimer = New Permanent.CWeeklyTimer
            myImageAdjust = New Permanent.CPermanentImageAdjust
            myPaperFeedTray = New Permanent.CPaperFeedTray
            myCommonPaperHandling = New Permanent.CCommonPaperHandling
            myOperationLevel = New Permanent.COperationLevel
            myScannerImageArea = New Permanent.CScannerImageArea
            mySecurity = New Permanent.CSecurity
            myCounter = New Permanent.CCounter
            myAdmin = New Permanent.CAdmin
            myTsi = New Permanent.CTsi
            myWorkingDaySetting = New Permanent.CWorkingDaySetting
            myNetworkFaxPermanentInf = New Permanent.CNetworkFaxPermanentInf
            myReferLicenceSetting = New Permanent.CReferLicenceSetting
            myAuthDeviceSetting = New Permanent.CAuthDeviceSetting
            myHeaderFooterInf = New Permanent.CHeaderFooterInf
            myFileListStamp = New Permanent.CFileListStamp
            myBox = New Permanent.CBox
            myCustomPaper = New Permanent.CCustomPaper
            ' This is the last allocation. A slot added to the field list needs a matching line
            ' here, or its property returns Nothing on every new instance.
            myUbiquitousPrintSetting = New Permanent.CUbiquitousPrintSetting
#End Region
        End Sub
#End Region
#Region "Methods"
        ''' <summary>
        ''' Returns a new instance in which every slot holds the result of the matching slot's own
        ''' Copy. How deep the copy goes therefore depends on each sub-type's Copy. The source
        ''' object is only read, never changed.
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The defaults the constructor creates here are all overwritten below. They exist only
            ' because New always allocates them.
            Dim retObj As CDevicePermanentSetting = New CDevicePermanentSetting()
            With retObj
                ' Each assignment reads one of Me's slots. If a slot is Nothing, the call throws
                ' at that line and the partly filled retObj is never returned.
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
                ' This is the last slot copied. A slot left out of this With block would keep the
                ' constructor's default in the copy instead of the source's value.
                .UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy
            End With
            ' Assigning to the function name sets the return value without leaving the method, so
            ' the following line still runs before the method returns.
            Copy = retObj
            ' Clearing the local drops only this variable's reference. The returned object is
            ' unaffected because the return value already holds its own reference.
            retObj = Nothing
        End Function
        ''' <summary>
        ''' Compares the twenty-nine slots one by one, passing each slot of objInfo to the matching
        ''' slot's own Equals, and returns True only if every call reports equality. The method is
        ''' declared without Overrides, so comparisons made through an Object reference, such as
        ''' those done by collections, use the inherited Object.Equals rather than this slot-by-slot
        ''' check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' objInfo must not be Nothing, because the first member read through this With block
            ' would raise a NullReferenceException.
            With objInfo
                ' Me's slot makes the call, so a Nothing slot here throws. A Nothing slot in
                ' objInfo is instead passed on, and the sub-type's Equals decides the result.
                If Me.PrintSetting.Equals(.PrintSetting) = False Then
                    Return False
                End If
                If Me.CopySetting.Equals(.CopySetting) = False Then
                    Return False
                End If
                If Me.Scan.Equals(.Scan) = False Then
                    Return False
                End If
                ' The checks run in field order, and the first False ends the scan. Example: two
                ' objects that differ only in Fax return False after four Equals calls
                ' (PrintSetting, CopySetting, Scan, Fax), and the other twenty-five sub-objects
                ' are never compared.
                If Me.Fax.Equals(.Fax) = False Then
                    Return False
                End If
                If Me.Ifax.Equals(.Ifax) = False Then
                    Return False
                End If
                If Me.SystemPermanentSetting.Equals(.SystemPermanentSetting) = False Then
                    Return False
                End If
                If Me.Panel.Equals(.Panel) = False Then
                    Return False
                End If
                If Me.Power.Equals(.Power) = False Then
                    Return False
                End If
                If Me.DateTimeSetting.Equals(.DateTimeSetting) = False Then
                    Return False
                End If
                If Me.Alert.Equals(.Alert) = False Then
                    Return False
                End If
                If Me.WeeklyTimer.Equals(.WeeklyTimer) = False Then
                    Return False
                End If
                If Me.ImageAdjust.Equals(.ImageAdjust) = False Then
                    Return False
                End If
                If Me.PaperFeedTray.Equals(.PaperFeedTray) = False Then
                    Return False
                End If
                If Me.CommonPaperHandling.Equals(.CommonPaperHandling) = False Then
                    Return False
                End If
                If Me.OperationLevel.Equals(.OperationLevel) = False Then
                    Return False
                End If
                If Me.ScannerImageArea.Equals(.ScannerImageArea) = False Then
                    Return False
                End If
                If Me.Security.Equals(.Security) = False Then
                    Return False
                End If
                If Me.Counter.Equals(.Counter) = False Then
                    Return False
                End If
                If Me.Admin.Equals(.Admin) = False Then
                    Return False
                End If
                If Me.Tsi.Equals(.Tsi) = False Then
                    Return False
                End If
                If Me.WorkingDaySetting.Equals(.WorkingDaySetting) = False Then
                    Return False
                End If
                If Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) = False Then
                    Return False
                End If
                If Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) = False Then
                    Return False
                End If
                If Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) = False Then
                    Return False
                End If
                If Me.HeaderFooterInf.Equals(.HeaderFooterInf) = False Then
                    Return False
                End If
                If Me.FileListStamp.Equals(.FileListStamp) = False Then
                    Return False
                End If
                If Me.Box.Equals(.Box) = False Then
                    Return False
                End If
                If Me.CustomPaper.Equals(.CustomPaper) = False Then
                    Return False
                End If
                ' This is the last check. A slot left out of this list would let two objects that
                ' differ only in that slot compare as equal.
                If Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting) = False Then
                    Return False
                End If
            End With
            ' Reached only when all twenty-nine checks have passed.
            Return True
        End Function
#End Region


    End Class
End Namespace
