' Groups a device's permanent administration settings into one container of 29 child setting
' objects. Each child sits behind a plain read/write property over a private field that its
' initializer creates. Copy builds a fresh container and fills every property from the matching
' child's own Copy. Equals walks the same children in the same order, asks each whether it matches
' the other container's counterpart, and stops at the first difference. No call order is required,
' because every child already exists once the container is constructed; the property list, the
' field list, Copy and Equals only need to stay in step with one another.
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent

Namespace AdminSetting

    ''' <summary>
    ''' There is no explicit constructor, so the field initializers further down run on every New,
    ''' including the one inside Copy. They give a fresh instance a non-Nothing child for every
    ''' area, and Copy and Equals rely on that when they call into each child.
    ''' </summary>
    Public Class CDevicePermanentSetting
        ''' <summary>
        ''' This setter and every one after it store the incoming reference as is, with no check, so
        ''' Nothing is accepted. Copy and Equals then throw NullReferenceException when they reach
        ''' that member, because both call a method on the child without testing it first.
        ''' </summary>
        Public Property PrintSetting() As CPrintSetting
            Set(ByVal value As CPrintSetting)
                myPrintSetting = value
            End Set
            Get
                Return myPrintSetting
            End Get
        End Property

        Public Property CopySetting() As CCopySetting
            Set(ByVal value As CCopySetting)
                myCopySetting = value
            End Set
            Get
                Return myCopySetting
            End Get
        End Property

        Public Property Scan() As CScan
            Set(ByVal value As CScan)
                myScan = value
            End Set
            Get
                Return myScan
            End Get
        End Property

        ''' <summary>
        ''' Fax, Ifax and ImageAdjust expose types whose names carry a Permanent prefix that the
        ''' property names drop. Search by the type name rather than the property name when tracing
        ''' where these objects are filled or read.
        ''' </summary>
        Public Property Fax() As CPermanentFax
            Set(ByVal value As CPermanentFax)
                myFax = value
            End Set
            Get
                Return myFax
            End Get
        End Property

        Public Property Ifax() As CPermanentIfax
            Set(ByVal value As CPermanentIfax)
                myIfax = value
            End Set
            Get
                Return myIfax
            End Get
        End Property

        Public Property SystemPermanentSetting() As CSystemPermanentSetting
            Set(ByVal value As CSystemPermanentSetting)
                mySystemPermanentSetting = value
            End Set
            Get
                Return mySystemPermanentSetting
            End Get
        End Property

        Public Property Panel() As CPanel
            Set(ByVal value As CPanel)
                myPanel = value
            End Set
            Get
                Return myPanel
            End Get
        End Property

        Public Property Power() As CPower
            Set(ByVal value As CPower)
                myPower = value
            End Set
            Get
                Return myPower
            End Get
        End Property

        Public Property DateTimeSetting() As CDateTimeSetting
            Set(ByVal value As CDateTimeSetting)
                myDateTimeSetting = value
            End Set
            Get
                Return myDateTimeSetting
            End Get
        End Property

        Public Property Alert() As CAlert
            Set(ByVal value As CAlert)
                myAlert = value
            End Set
            Get
                Return myAlert
            End Get
        End Property

        Public Property WeeklyTimer() As CWeeklyTimer
            Set(ByVal value As CWeeklyTimer)
                myWeeklyTimer = value
            End Set
            Get
                Return myWeeklyTimer
            End Get
        End Property

        Public Property ImageAdjust() As CPermanentImageAdjust
            Set(ByVal value As CPermanentImageAdjust)
                myImageAdjust = value
            End Set
            Get
                Return myImageAdjust
            End Get
        End Property

        Public Property PaperFeedTray() As CPaperFeedTray
            Set(ByVal value As CPaperFeedTray)
                myPaperFeedTray = value
            End Set
            Get
                Return myPaperFeedTray
            End Get
        End Property

        Public Property CommonPaperHandling() As CCommonPaperHandling
            Set(ByVal value As CCommonPaperHandling)
                myCommonPaperHandling = value
            End Set
            Get
                Return myCommonPaperHandling
            End Get
        End Property

        ''' <summary>
        ''' Like every setter here, this replaces the child wholesale. A caller that kept the
        ''' previous OperationLevel object keeps editing an instance this container no longer
        ''' references, and Copy and Equals do not see those edits.
        ''' </summary>
        Public Property OperationLevel() As COperationLevel
            Set(ByVal value As COperationLevel)
                myOperationLevel = value
            End Set
            Get
                Return myOperationLevel
            End Get
        End Property

        Public Property ScannerImageArea() As CScannerImageArea
            Set(ByVal value As CScannerImageArea)
                myScannerImageArea = value
            End Set
            Get
                Return myScannerImageArea
            End Get
        End Property

        Public Property Security() As CSecurity
            Set(ByVal value As CSecurity)
                mySecurity = value
            End Set
            Get
                Return mySecurity
            End Get
        End Property

        Public Property Counter() As CCounter
            Set(ByVal value As CCounter)
                myCounter = value
            End Set
            Get
                Return myCounter
            End Get
        End Property

        Public Property Admin() As CAdmin
            Set(ByVal value As CAdmin)
                myAdmin = value
            End Set
            Get
                Return myAdmin
            End Get
        End Property

        Public Property Tsi() As CTsi
            Set(ByVal value As CTsi)
                myTsi = value
            End Set
            Get
                Return myTsi
            End Get
        End Property

        Public Property WorkingDaySetting() As CWorkingDaySetting
            Set(ByVal value As CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
            Get
                Return myWorkingDaySetting
            End Get
        End Property

        Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
            Set(ByVal value As CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
            Get
                Return myNetworkFaxPermanentInf
            End Get
        End Property

        Public Property ReferLicenceSetting() As CReferLicenceSetting
            Set(ByVal value As CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
            Get
                Return myReferLicenceSetting
            End Get
        End Property

        Public Property AuthDeviceSetting() As CAuthDeviceSetting
            Set(ByVal value As CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
            Get
                Return myAuthDeviceSetting
            End Get
        End Property

        Public Property HeaderFooterInf() As CHeaderFooterInf
            Set(ByVal value As CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
            Get
                Return myHeaderFooterInf
            End Get
        End Property

        Public Property FileListStamp() As CFileListStamp
            Set(ByVal value As CFileListStamp)
                myFileListStamp = value
            End Set
            Get
                Return myFileListStamp
            End Get
        End Property

        Public Property Box() As CBox
            Set(ByVal value As CBox)
                myBox = value
            End Set
            Get
                Return myBox
            End Get
        End Property

        Public Property CustomPaper() As CCustomPaper
            Set(ByVal value As CCustomPaper)
                myCustomPaper = value
            End Set
            Get
                Return myCustomPaper
            End Get
        End Property

        ''' <summary>
        ''' UbiquitousPrintSetting is the last area. A new area needs a property, a field with an
        ''' initializer, a line in Copy and a line in Equals. Nothing checks that these four lists
        ''' match, so a forgotten line silently leaves that area out of copying or comparison.
        ''' </summary>
        Public Property UbiquitousPrintSetting() As CUbiquitousPrintSetting
            Set(ByVal value As CUbiquitousPrintSetting)
                myUbiquitousPrintSetting = value
            End Set
            Get
                Return myUbiquitousPrintSetting
            End Get
        End Property

        ''' <summary>
        ''' Each initializer creates a default object for its area when the container is
        ''' constructed, so a new CDevicePermanentSetting never starts with a Nothing child. What
        ''' those defaults hold is up to each child type's own constructor.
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

        Private myBox As New CBox

        Private myCustomPaper As New CCustomPaper

        Private myUbiquitousPrintSetting As New CUbiquitousPrintSetting

        ''' <summary>
        ''' コピー用メソッド
        ''' </summary>
        ''' <returns>複製クラス</returns>
        ''' <remarks>複製クラス</remarks>
        Public Function Copy() As CDevicePermanentSetting
            ' Constructing retVal already creates 29 default children through the field
            ' initializers. Each assignment below replaces one of them with a copy of this
            ' object's child, so those defaults are discarded.
            Dim retVal As New CDevicePermanentSetting
            With retVal
                ' Each child comes from that child's own Copy, so those methods decide how deep
                ' the duplicate goes. The order of the assignments does not matter, because no
                ' step reads a value that another step writes.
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
                .UbiquitousPrintSetting = Me.UbiquitousPrintSetting.Copy
            End With
            ' The returned container is a distinct instance, so assigning a new child to one of
            ' its properties never changes this object.
            Return retVal
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <returns>True:同値 False:異値</returns>
        ''' <remarks>テストデータと期待値の比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean

            ' 個別項目の比較
            With objInfo
                ' Comparisons run in the same order as Copy and return False at the first child
                ' that differs, so later children are not examined. Each call uses this object's
                ' child as the receiver, so the child type decides which Equals overload runs. A
                ' Nothing argument throws NullReferenceException on this line instead of returning
                ' False.
                If Not (Me.PrintSetting.Equals(.PrintSetting)) Then Return False
                If Not (Me.CopySetting.Equals(.CopySetting)) Then Return False
                If Not (Me.Scan.Equals(.Scan)) Then Return False
                If Not (Me.Fax.Equals(.Fax)) Then Return False
                If Not (Me.Ifax.Equals(.Ifax)) Then Return False
                If Not (Me.SystemPermanentSetting.Equals(.SystemPermanentSetting)) Then Return False
                If Not (Me.Panel.Equals(.Panel)) Then Return False
                If Not (Me.Power.Equals(.Power)) Then Return False
                If Not (Me.DateTimeSetting.Equals(.DateTimeSetting)) Then Return False
                If Not (Me.Alert.Equals(.Alert)) Then Return False
                If Not (Me.WeeklyTimer.Equals(.WeeklyTimer)) Then Return False
                If Not (Me.ImageAdjust.Equals(.ImageAdjust)) Then Return False
                If Not (Me.PaperFeedTray.Equals(.PaperFeedTray)) Then Return False
                If Not (Me.CommonPaperHandling.Equals(.CommonPaperHandling)) Then Return False
                If Not (Me.OperationLevel.Equals(.OperationLevel)) Then Return False
                If Not (Me.ScannerImageArea.Equals(.ScannerImageArea)) Then Return False
                If Not (Me.Security.Equals(.Security)) Then Return False
                If Not (Me.Counter.Equals(.Counter)) Then Return False
                If Not (Me.Admin.Equals(.Admin)) Then Return False
                If Not (Me.Tsi.Equals(.Tsi)) Then Return False
                If Not (Me.WorkingDaySetting.Equals(.WorkingDaySetting)) Then Return False
                If Not (Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf)) Then Return False
                If Not (Me.ReferLicenceSetting.Equals(.ReferLicenceSetting)) Then Return False
                If Not (Me.AuthDeviceSetting.Equals(.AuthDeviceSetting)) Then Return False
                If Not (Me.HeaderFooterInf.Equals(.HeaderFooterInf)) Then Return False
                If Not (Me.FileListStamp.Equals(.FileListStamp)) Then Return False
                If Not (Me.Box.Equals(.Box)) Then Return False
                If Not (Me.CustomPaper.Equals(.CustomPaper)) Then Return False
                If Not (Me.UbiquitousPrintSetting.Equals(.UbiquitousPrintSetting)) Then Return False

            End With
            ' Reached only when all 29 child comparisons succeed. This method is a typed
            ' Overloads, so Object.Equals(Object) and GetHashCode stay as inherited. Only calls
            ' whose argument is statically a CDevicePermanentSetting use this comparison.
            Return True

        End Function

    End Class

End Namespace
