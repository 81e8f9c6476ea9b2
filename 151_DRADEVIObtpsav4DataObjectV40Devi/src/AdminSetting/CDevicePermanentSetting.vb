' Holds a device's permanent administrator settings as one aggregate of 26 separately typed parts.
' Each part is kept in a private field that starts with a new default instance and is exposed
' through a read/write property. Copy builds a new aggregate and fills every property from that
' part's own Copy. Equals walks the same 26 parts in declaration order, defers to each part's
' Equals and returns False at the first mismatch. Both methods go through every property, so each
' must hold a non-Nothing value before either is called.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Namespace AdminSetting
    ''' <summary>
    ''' P[`AlZN^
    ''' </summary>
    Public Class CDevicePermanentSetting
        
        ''' <summary>
        ''' vgP[
        ''' </summary>
        Private myPrintSetting As CPrintSetting = New CPrintSetting
        ''' <summary>
        ''' Rs[P[
        ''' </summary>
        Private myCopySetting As CCopySetting = New CCopySetting
        ''' <summary>
        ''' XLjO[P[
        ''' </summary>
        Private myScan As CScan = New CScan
        ''' <summary>
        ''' Xe@Ot@bNf[^P[
        ''' </summary>
        Private myFax As CPermanentFax = New CPermanentFax
        ''' <summary>
        ''' CF@bNf[^P[
        ''' </summary>
        Private myIfax As CPermanentIfax = New CPermanentIfax
        ''' <summary>
        ''' V[PerBEUP[
        ''' </summary>
        Private mySystemPermanentSetting As CSystemPermanentSetting = _
            New CSystemPermanentSetting
        ''' <summary>
        ''' pl
        ''' </summary>
        Private myPanel As CPanel = New CPanel
        ''' <summary>
        ''' [dݒ
        ''' </summary>
        Private myPower As CPower = New CPower
        ''' <summary>
        ''' ȃ^C}[
        ''' </summary>
        Private myDateTimeSetting As CDateTimeSetting = _
            New CDateTimeSetting
        ''' <summary>
        ''' p㖳̎
        ''' </summary>
        Private myAlert As CAlert = New CAlert
        ''' <summary>
        ''' TӌvǗ
        ''' </summary>
        Private myWeeklyTimer As CWeeklyTimer = New CWeeklyTimer
        ''' <summary>
        ''' [vZbgǗ
        ''' </summary>
        Private myImageAdjust As CPermanentImageAdjust = _
            New CPermanentImageAdjust
        ''' <summary>
        ''' JZbgǗ
        ''' </summary>
        Private myPaperFeedTray As CPaperFeedTray = New CPaperFeedTray
        ''' <summary>
        ''' mfBCFmɂXf[^
        ''' </summary>
        Private myCommonPaperHandling As CCommonPaperHandling = _
            New CCommonPaperHandling
        ''' <summary>
        ''' [Xf[^
        ''' </summary>
        Private myOperationLevel As COperationLevel = New COperationLevel
        ''' <summary>
        ''' XLjOՈʒu
        ''' </summary>
        Private myScannerImageArea As CScannerImageArea = _
            New CScannerImageArea

        ''' <summary>
        ''' Zt[̐ݒ
        ''' </summary>
        Private mySecurity As CSecurity = New CSecurity

        ''' <summary>
        ''' J^[
        ''' </summary>
        Private myCounter As CCounter = New CCounter

        ''' <summary>
        ''' Ǘҏ
        ''' </summary>
        Private myAdmin As CAdmin = New CAdmin

        ''' <summary>
        ''' vWFNgǗiZXVhpj
        ''' </summary>
        Private myTsi As CTsi = New CTsi


        '''<summary>
        ''' ғXe[^PspP[W
        ''' </summary>
        Private myWorkingDaySetting As CWorkingDaySetting = _
            New CWorkingDaySetting

        ''' <summary>
        ''' lbg[NXe@Ot@bNf[^
        ''' </summary>
        Private myNetworkFaxPermanentInf As CNetworkFaxPermanentInf = _
            New CNetworkFaxPermanentInf

        ''' <summary>
        ''' COjĎQƃCZX
        ''' </summary>
        Private myReferLicenceSetting As CReferLicenceSetting = _
            New CReferLicenceSetting

        ''' <summary>
        ''' mFFǂݍ
        ''' </summary>
        Private myAuthDeviceSetting As CAuthDeviceSetting = _
            New CAuthDeviceSetting

        ''' <summary>
        ''' wb_[tb^[ݒ
        ''' </summary>
        Private myHeaderFooterInf As CHeaderFooterInf = _
            New CHeaderFooterInf

        ''' <summary>
        ''' t@C^Xe
        ''' </summary>
        Private myFileListStamp As CFileListStamp = New CFileListStamp

#Region "v[gZbgǗ"
        ''' <summary>
        ''' vgP[
        ''' </summary>
        Public Property PrintSetting() As CPrintSetting
            Get
                ' Returns the held instance itself. Because every field starts with a New default,
                ' this is never Nothing on a fresh object; it becomes Nothing only if a caller
                ' assigns Nothing through the setter.
                Return myPrintSetting
            End Get
            Set(ByVal value As CPrintSetting)
                ' Stores the given value as it is, with no Nothing check and no call to Copy. A
                ' Nothing stored here is not caught until Copy or Equals dereferences it.
                myPrintSetting = value
            End Set
        End Property
#End Region

#Region "Rs[P["
        ''' <summary>
        ''' Rs[P[
        ''' </summary>
        Public Property CopySetting() As CCopySetting
            Get
                ' Same pattern as PrintSetting: the getter hands back whatever the setter last
                ' stored, or the default built by the field initializer if the setter was never
                ' called.
                Return myCopySetting
            End Get
            Set(ByVal value As CCopySetting)
                myCopySetting = value
            End Set
        End Property
#End Region

#Region "XLjO[P[W"
        ''' <summary>
        ''' XLjO[P[W
        ''' </summary>
        Public Property Scan() As CScan
            Get
                Return myScan
            End Get
            Set(ByVal value As CScan)
                myScan = value
            End Set
        End Property
#End Region

#Region "Xe@Ot@bNf[^"
        ''' <summary>
        ''' Xe@Ot@bNf[^P[
        ''' </summary>
        Public Property Fax() As CPermanentFax
            Get
                ' Fax and Ifax are held as separate parts, so Copy and Equals treat them
                ' independently. A difference in only one of them is enough for Equals to return
                ' False.
                Return myFax
            End Get
            Set(ByVal value As CPermanentFax)
                myFax = value
            End Set
        End Property
#End Region

#Region "CF@bNf[^"
        ''' <summary>
        ''' CF@bNf[^P[
        ''' </summary>
        Public Property Ifax() As CPermanentIfax
            Get
                Return myIfax
            End Get
            Set(ByVal value As CPermanentIfax)
                myIfax = value
            End Set
        End Property
#End Region

#Region "VXePẐݒ"
        ''' <summary>
        ''' V[PerBEUP[W
        ''' </summary>
        Public Property SystemPermanentSetting() As CSystemPermanentSetting
            Get
                ' SystemPermanentSetting is the sixth part Equals compares. A mismatch here stops
                ' the comparison before Panel and every later part are examined.
                Return mySystemPermanentSetting
            End Get
            Set(ByVal value As CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
        End Property
#End Region

#Region "pl"
        ''' <summary>
        ''' pl
        ''' </summary>
        Public Property Panel() As CPanel
            Get
                Return myPanel
            End Get
            Set(ByVal value As CPanel)
                myPanel = value
            End Set
        End Property
#End Region

#Region "[dݒ"
        ''' <summary>
        ''' [dݒ
        ''' </summary>
        Public Property Power() As CPower
            Get
                Return myPower
            End Get
            Set(ByVal value As CPower)
                myPower = value
            End Set
        End Property
#End Region

#Region "ȃ^C}["
        ''' <summary>
        ''' ȃ^C}[W
        ''' </summary>
        Public Property DateTimeSetting() As CDateTimeSetting
            Get
                Return myDateTimeSetting
            End Get
            Set(ByVal value As CDateTimeSetting)
                myDateTimeSetting = value
            End Set
        End Property
#End Region

#Region ""
        ''' <summary>
        ''' p㖳̎
        ''' </summary>
        Public Property Alert() As CAlert
            Get
                Return myAlert
            End Get
            Set(ByVal value As CAlert)
                myAlert = value
            End Set
        End Property
#End Region

#Region "TӌvǗ"
        ''' <summary>
        ''' TӌvǗ
        ''' </summary>
        Public Property WeeklyTimer() As CWeeklyTimer
            Get
                Return myWeeklyTimer
            End Get
            Set(ByVal value As CWeeklyTimer)
                myWeeklyTimer = value
            End Set
        End Property
#End Region

#Region "[vZbgǗ"
        ''' <summary>
        ''' [vZbgǗ
        ''' </summary>
        Public Property ImageAdjust() As CPermanentImageAdjust
            Get
                ' The property ImageAdjust is backed by a field of type CPermanentImageAdjust.
                ' Copy and Equals reach every part through its property rather than its field, so
                ' anything added to a getter affects both methods.
                Return myImageAdjust
            End Get
            Set(ByVal value As CPermanentImageAdjust)
                myImageAdjust = value
            End Set
        End Property
#End Region

#Region "JZbg"
        ''' <summary>
        ''' JZbg
        ''' </summary>
        Public Property PaperFeedTray() As CPaperFeedTray
            Get
                Return myPaperFeedTray
            End Get
            Set(ByVal value As CPaperFeedTray)
                myPaperFeedTray = value
            End Set
        End Property
#End Region

#Region "mf[XXf[^"
        ''' <summary>
        ''' mfBCFmɂXf[^
        ''' </summary>
        Public Property CommonPaperHandling() As CCommonPaperHandling
            Get
                Return myCommonPaperHandling
            End Get
            Set(ByVal value As CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
        End Property
#End Region

#Region "[Xf[^"
        ''' <summary>
        ''' [Xf[^
        ''' </summary>
        Public Property OperationLevel() As COperationLevel
            Get
                Return myOperationLevel
            End Get
            Set(ByVal value As COperationLevel)
                myOperationLevel = value
            End Set
        End Property
#End Region

#Region "XLjOՈʒu"
        ''' <summary>
        ''' XLjOՈʒu
        ''' </summary>
        Public Property ScannerImageArea() As CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As CScannerImageArea)
                myScannerImageArea = value
            End Set
        End Property
#End Region

#Region "Zt[̐ݒ"
        ''' <summary>
        ''' Zt[̐ݒ
        ''' </summary>
        Public Property Security() As CSecurity
            Get
                Return mySecurity
            End Get
            Set(ByVal value As CSecurity)
                mySecurity = value
            End Set
        End Property
#End Region

#Region "J^["
        ''' <summary>
        ''' J^[
        ''' </summary>
        Public Property Counter() As CCounter
            Get
                Return myCounter
            End Get
            Set(ByVal value As CCounter)
                myCounter = value
            End Set
        End Property
#End Region

#Region "Ǘ"
        ''' <summary>
        ''' Ǘҏ
        ''' </summary>
        Public Property Admin() As CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As CAdmin)
                myAdmin = value
            End Set
        End Property
#End Region

#Region "Tsi"
        ''' <summary> SIł\Wct@C}Ĝ邽߂̐ݒf[^ </summary>
        Public Property Tsi() As CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As CTsi)
                myTsi = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' ғXe[^pPBWINE
        ''' </summary>
        Public Property WorkingDaySetting() As CWorkingDaySetting
            Get
                ' The last six properties, from WorkingDaySetting to FileListStamp, sit outside
                ' any region. They are still included in both Copy and Equals, at positions 21 to
                ' 26.
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property

        ''' <summary>
        ''' lbg[NXe@Ot@bNf[^
        ''' </summary>
        Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property

        ''' <summary>
        ''' COjĎQƃCZX
        ''' </summary>
        Public Property ReferLicenceSetting() As CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property

        ''' <summary>
        ''' mFFǂݍ
        ''' </summary>
        Public Property AuthDeviceSetting() As CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property

        ''' <summary>
        ''' wb_[tb^[ݒ
        ''' </summary>
        Public Property HeaderFooterInf() As CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property

        ''' <summary>
        ''' t@C^Xe
        ''' </summary>
        Public Property FileListStamp() As CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As CFileListStamp)
                ' FileListStamp is the last part in both Copy and Equals. A new part added after
                ' it must also be appended to both methods; otherwise copies carry its default
                ' instance and Equals ignores it.
                myFileListStamp = value
            End Set
        End Property

        ''' <summary>
        ''' RsI []
        ''' </summary>
        Public Function Copy() As CDevicePermanentSetting
            ' The new instance's own field initializers first create 26 default parts, and each
            ' assignment below replaces one of them. A part left out of the list would stay at its
            ' default in the copy. A part whose property is Nothing makes its Copy call throw
            ' NullReferenceException, so no partial copy is returned.
            Dim cpyInfo As New CDevicePermanentSetting
            ' Inside this block each leading-dot name refers to a property of the new object,
            ' while Me names the source, which is only read.
            With cpyInfo
                ' Each step reads one source property and writes one setter of the copy. The steps
                ' do not depend on each other, so their order does not affect the result.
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
            ' By this point all 26 properties have been reassigned. The returned object is a
            ' distinct CDevicePermanentSetting, so assigning its properties does not change the
            ' properties of this one.
            Return cpyInfo
        End Function

        ''' <summary>
        ''' PNXg[ֈ
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
            ' objInfo must not be Nothing, because the first member access through the With block
            ' would throw NullReferenceException. Each check calls this object's part's Equals
            ' with objInfo's matching part as the argument. For example, two aggregates that
            ' differ only in Counter pass the first 17 checks, fail the 18th and return False
            ' without calling Equals on Admin or the seven parts after it.
            With objInfo
                ' The receiver is always this object's part, so a Nothing part on this side
                ' throws. A Nothing part on the objInfo side is passed as the argument, and how it
                ' is handled is up to that part's Equals.
                If Not (Me.PrintSetting.Equals(.PrintSetting)) Then _
                    Return False
                If Not (Me.CopySetting.Equals(.CopySetting)) Then _
                    Return False
                If Not (Me.Scan.Equals(.Scan)) Then _
                    Return False
                If Not (Me.Fax.Equals(.Fax)) Then _
                    Return False
                If Not (Me.Ifax.Equals(.Ifax)) Then _
                    Return False
                If Not (Me.SystemPermanentSetting.Equals(.SystemPermanentSetting)) Then _
                    Return False
                If Not (Me.Panel.Equals(.Panel)) Then _
                    Return False
                If Not (Me.Power.Equals(.Power)) Then _
                    Return False
                If Not (Me.DateTimeSetting.Equals(.DateTimeSetting)) Then _
                    Return False
                If Not (Me.Alert.Equals(.Alert)) Then _
                    Return False
                If Not (Me.WeeklyTimer.Equals(.WeeklyTimer)) Then _
                    Return False
                If Not (Me.ImageAdjust.Equals(.ImageAdjust)) Then _
                    Return False
                If Not (Me.PaperFeedTray.Equals(.PaperFeedTray)) Then _
                    Return False
                If Not (Me.CommonPaperHandling.Equals(.CommonPaperHandling)) Then _
                    Return False
                If Not (Me.OperationLevel.Equals(.OperationLevel)) Then _
                    Return False
                If Not (Me.ScannerImageArea.Equals(.ScannerImageArea)) Then _
                    Return False
                If Not (Me.Security.Equals(.Security)) Then _
                    Return False
                If Not (Me.Counter.Equals(.Counter)) Then _
                    Return False
                If Not (Me.Admin.Equals(.Admin)) Then _
                    Return False
                If Not (Me.Tsi.Equals(.Tsi)) Then _
                    Return False
                If Not (Me.WorkingDaySetting.Equals(.WorkingDaySetting)) Then _
                    Return False
                If Not (Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf)) Then _
                    Return False
                If Not (Me.ReferLicenceSetting.Equals(.ReferLicenceSetting)) Then _
                    Return False
                If Not (Me.AuthDeviceSetting.Equals(.AuthDeviceSetting)) Then _
                    Return False
                If Not (Me.HeaderFooterInf.Equals(.HeaderFooterInf)) Then _
                    Return False
                ' The last check uses a block If instead of a line continuation but behaves the
                ' same: a mismatch returns False.
                If Not (Me.FileListStamp.Equals(.FileListStamp)) Then
                    Return False
                End If
            End With
            ' Reached only when all 26 comparisons reported a match, so the result is True exactly
            ' when every part's Equals does.
            Return True
        End Function


    End Class
End Namespace
