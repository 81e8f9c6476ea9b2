' Groups the device's permanent admin settings into one object made of 26 sub-setting objects,
' each kept in a private field behind a read/write property. The constructor fills every field
' with a fresh default instance, so a new object has no Nothing members. Copy builds a new
' instance and replaces each member with the result of that member's own Copy. Equals walks the
' same members in the same order, handing each comparison to that member's Equals. The field list,
' the constructor, Copy and Equals must all name the same members: a member left out of one of
' them is not initialised, not carried into copies, or not compared.
Namespace AdminSetting
    ''' <summary>
    ''' Besides the property pairs, the only behaviour here is Copy and Equals, and both reach into
    ''' all 26 members, so how deep a copy goes and how strict a comparison is depend on the member
    ''' types' own Copy and Equals.
    ''' </summary>
    Public Class CDevicePermanentSetting

#Region "Property変数"

        ''' <summary>
        ''' Fields start as the default instances made in the constructor and stay non-Nothing
        ''' unless a caller assigns Nothing through a property; that member would then make Copy and
        ''' Equals throw NullReferenceException when they reach it.
        ''' </summary>
        Private myPrintSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPrintSetting
        ''' <summary>
        ''' The getter hands back what the field holds and the setter replaces it outright; neither
        ''' creates, copies or validates anything, and the same holds for every property in this
        ''' region.
        ''' </summary>
        Public Property PrintSetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPrintSetting)
                myPrintSetting = value
            End Set
        End Property

        ''' <summary>
        ''' CopySetting is a settings member and has nothing to do with this class's Copy method;
        ''' CopySetting.Copy inside Copy calls the member type's own Copy.
        ''' </summary>
        Private myCopySetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCopySetting
        Public Property CopySetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCopySetting
            Get
                Return myCopySetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCopySetting)
                myCopySetting = value
            End Set
        End Property

        Private myScan As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CScan
        Public Property Scan() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CScan
            Get
                Return myScan
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CScan)
                myScan = value
            End Set
        End Property

        ''' <summary>
        ''' Fax and Ifax hold distinct types, CPermanentFax and CPermanentIfax, and are copied and
        ''' compared separately from each other.
        ''' </summary>
        Private myFax As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentFax
        Public Property Fax() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentFax
            Get
                Return myFax
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentFax)
                myFax = value
            End Set
        End Property

        Private myIfax As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentIfax
        Public Property Ifax() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentIfax)
                myIfax = value
            End Set
        End Property

        Private mySystemPermanentSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CSystemPermanentSetting
        Public Property SystemPermanentSetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CSystemPermanentSetting
            Get
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
        End Property

        Private myPanel As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPanel
        Public Property Panel() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPanel)
                myPanel = value
            End Set
        End Property


        Private myPower As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPower
        Public Property Power() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPower
            Get
                Return myPower
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPower)
                myPower = value
            End Set
        End Property
        Private myDateTimeSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CDateTimeSetting
        Public Property DateTimeSetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property

        Private myAlert As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAlert
        Public Property Alert() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAlert)
                myAlert = value
            End Set
        End Property

        Private myWeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
        Public Property WeeklyTimer() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer)
                myWeeklyTimer = value
            End Set
        End Property


        ''' <summary>
        ''' The property is named ImageAdjust although its type is CPermanentImageAdjust; Copy and
        ''' Equals refer to it by the property name.
        ''' </summary>
        Private myImageAdjust As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentImageAdjust
        Public Property ImageAdjust() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentImageAdjust
            Get
                Return myImageAdjust
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property


        Private myPaperFeedTray As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPaperFeedTray
        Public Property PaperFeedTray() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPaperFeedTray)
                myPaperFeedTray = value
            End Set
        End Property

        Private myCommonPaperHandling As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCommonPaperHandling
        Public Property CommonPaperHandling() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property


        Private myOperationLevel As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.COperationLevel
        Public Property OperationLevel() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.COperationLevel)
                myOperationLevel = value
            End Set
        End Property

        Private myScannerImageArea As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CScannerImageArea
        Public Property ScannerImageArea() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property

        Private mySecurity As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CSecurity
        Public Property Security() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CSecurity)
                mySecurity = value
            End Set
        End Property

        Private myCounter As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCounter
        Public Property Counter() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCounter)
                myCounter = value
            End Set
        End Property

        Private myAdmin As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAdmin
        Public Property Admin() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAdmin)
                myAdmin = value
            End Set
        End Property

        Private myTsi As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CTsi
        Public Property Tsi() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CTsi)
                myTsi = value
            End Set
        End Property
        Private myWorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWorkingDaySetting
        Public Property WorkingDaySetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property
        Private myNetworkFaxPermanentInf As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf
        Public Property NetworkFaxPermanentInf() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property
        Private myReferLicenceSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CReferLicenceSetting
        Public Property ReferLicenceSetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property
        Private myAuthDeviceSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAuthDeviceSetting
        Public Property AuthDeviceSetting() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property
        Private myHeaderFooterInf As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CHeaderFooterInf
        Public Property HeaderFooterInf() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property

        Private myFileListStamp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CFileListStamp
        Public Property FileListStamp() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CFileListStamp)
                myFileListStamp = value
            End Set
        End Property


#End Region

#Region "Constructor"
        ''' <summary>
        ''' Creates one default instance of each of the 26 member types so that Copy and Equals can
        ''' call into every member right after construction; none of these assignments reads another
        ''' field, so their order has no effect.
        ''' </summary>
        Public Sub New()
            'メンバークラスの初期化
            myPrintSetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPrintSetting
            myCopySetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCopySetting
            myScan = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CScan
            myFax = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentFax
            myIfax = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentIfax
            mySystemPermanentSetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CSystemPermanentSetting
            myPanel = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPanel
            myPower = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPower
            myDateTimeSetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CDateTimeSetting
            myAlert = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAlert
            myWeeklyTimer = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            myImageAdjust = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPermanentImageAdjust
            myPaperFeedTray = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPaperFeedTray
            myCommonPaperHandling = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCommonPaperHandling
            myOperationLevel = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.COperationLevel
            myScannerImageArea = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CScannerImageArea
            mySecurity = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CSecurity
            myCounter = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CCounter
            myAdmin = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAdmin
            myTsi = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CTsi
            myWorkingDaySetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWorkingDaySetting
            myNetworkFaxPermanentInf = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf
            myReferLicenceSetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CReferLicenceSetting
            myAuthDeviceSetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CAuthDeviceSetting
            myHeaderFooterInf = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CHeaderFooterInf
            ' FileListStamp is the last member here, as it is in the property list, Copy and
            ' Equals; a newly added member has to be added in all four places.
            myFileListStamp = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CFileListStamp
        End Sub
#End Region


        ''' <summary>
        ''' Returns a new CDevicePermanentSetting whose members are the results of each member's own
        ''' Copy, so how independent the result is from this object depends on those member Copy
        ''' methods.
        ''' </summary>
        Public Function Copy() As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.CDevicePermanentSetting
            Dim Temp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.CDevicePermanentSetting
            ' The new instance's constructor first builds 26 default members, and the With block
            ' below overwrites them one by one; those defaults remain only for a member missing
            ' from that block.
            Temp = New _
                DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.CDevicePermanentSetting

            ' Inside the With block, each leading-dot property refers to the new copy, while the
            ' unqualified names on the right of each assignment read this object's members.
            With Temp
                ' Each line calls Copy on one of this object's members and stores the result
                ' through the copy's property setter; a Nothing member throws
                ' NullReferenceException here, before any result is returned.
                .PrintSetting = PrintSetting.Copy
                .CopySetting = CopySetting.Copy
                .Scan = Scan.Copy
                .Fax = Fax.Copy
                .Ifax = Ifax.Copy
                .SystemPermanentSetting = SystemPermanentSetting.Copy
                .Panel = Panel.Copy
                .Power = Power.Copy
                .DateTimeSetting = DateTimeSetting.Copy
                .Alert = Alert.Copy
                .WeeklyTimer = WeeklyTimer.Copy
                .ImageAdjust = ImageAdjust.Copy
                .PaperFeedTray = PaperFeedTray.Copy
                .CommonPaperHandling = CommonPaperHandling.Copy
                .OperationLevel = OperationLevel.Copy
                .ScannerImageArea = ScannerImageArea.Copy
                .Security = Security.Copy
                .Counter = Counter.Copy
                .Admin = Admin.Copy
                .Tsi = Tsi.Copy
                .WorkingDaySetting = WorkingDaySetting.Copy
                .NetworkFaxPermanentInf = NetworkFaxPermanentInf.Copy
                .ReferLicenceSetting = ReferLicenceSetting.Copy
                .AuthDeviceSetting = AuthDeviceSetting.Copy
                .HeaderFooterInf = HeaderFooterInf.Copy
                .FileListStamp = FileListStamp.Copy
            End With

            ' Assigning to the function name sets the return value, just as Return Temp would, and
            ' execution then falls through to End Function.
            Copy = Temp

        End Function
        ''' <summary>
        ''' Shadows hides the inherited Object.Equals by name instead of overriding it, so only
        ''' calls made through a CDevicePermanentSetting reference reach this method. Code that
        ''' holds the object as Object still gets reference equality from Object.Equals, and
        ''' GetHashCode is unchanged.
        ''' </summary>
        Shadows Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean

            ' objInfo must not be Nothing, because the first read of one of its members through
            ' the With block would throw NullReferenceException; this object's own members must
            ' also be non-Nothing, since Equals is called on them.
            With objInfo
                ' Members are checked in declaration order, and the first mismatch returns False
                ' at once. For example, if only Power differs, the seven checks before it pass,
                ' Power's check returns False, and the 18 later members are never compared.
                If PrintSetting.Equals(.PrintSetting) = False Then
                    Return False
                End If

                If CopySetting.Equals(.CopySetting) = False Then
                    Return False
                End If

                ' Each check calls this side's member Equals with the other side's member as its
                ' argument, so the result, including when the other member is Nothing, is whatever
                ' that member type's Equals decides.
                If Scan.Equals(.Scan) = False Then
                    Return False
                End If

                If Fax.Equals(.Fax) = False Then
                    Return False
                End If

                If Ifax.Equals(.Ifax) = False Then
                    Return False
                End If

                If SystemPermanentSetting.Equals(.SystemPermanentSetting) = False Then
                    Return False
                End If
                ' From Panel on, the checks follow the same pattern without blank lines; their
                ' order matches the constructor and Copy, so a member added at the end of one list
                ' goes at the end of the others.
                If Panel.Equals(.Panel) = False Then
                    Return False
                End If
                If Power.Equals(.Power) = False Then
                    Return False
                End If
                If DateTimeSetting.Equals(.DateTimeSetting) = False Then
                    Return False
                End If
                If Alert.Equals(.Alert) = False Then
                    Return False
                End If
                If WeeklyTimer.Equals(.WeeklyTimer) = False Then
                    Return False
                End If
                If ImageAdjust.Equals(.ImageAdjust) = False Then
                    Return False
                End If
                If PaperFeedTray.Equals(.PaperFeedTray) = False Then
                    Return False
                End If
                If CommonPaperHandling.Equals(.CommonPaperHandling) = False Then
                    Return False
                End If
                If OperationLevel.Equals(.OperationLevel) = False Then
                    Return False
                End If
                If ScannerImageArea.Equals(.ScannerImageArea) = False Then
                    Return False
                End If
                If Security.Equals(.Security) = False Then
                    Return False
                End If
                If Counter.Equals(.Counter) = False Then
                    Return False
                End If
                If Admin.Equals(.Admin) = False Then
                    Return False
                End If
                If Tsi.Equals(.Tsi) = False Then
                    Return False
                End If
                If WorkingDaySetting.Equals(.WorkingDaySetting) = False Then
                    Return False
                End If
                If NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) = False Then
                    Return False
                End If
                If ReferLicenceSetting.Equals(.ReferLicenceSetting) = False Then
                    Return False
                End If
                If AuthDeviceSetting.Equals(.AuthDeviceSetting) = False Then
                    Return False
                End If
                If HeaderFooterInf.Equals(.HeaderFooterInf) = False Then
                    Return False
                End If
                ' FileListStamp is the last check; reaching the end of the With block means all 26
                ' member comparisons returned True.
                If FileListStamp.Equals(.FileListStamp) = False Then
                    Return False
                End If

            End With

            ' True comes back only after all 26 checks have passed; nothing short-cuts the case
            ' where objInfo is this same object, so comparing an object with itself still runs
            ' every member check.
            Return True

        End Function
      
    End Class


End Namespace
