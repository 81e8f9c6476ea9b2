' Holds one device's permanent settings as a tree of 27 sub-setting objects, one per area such as
' printing, fax, power, security and boxes, and offers a deep copy and a value comparison over
' that tree. Every field starts as a fresh default instance, so a newly built object has no empty
' branches until a setter assigns Nothing. Copy walks the 27 properties in declaration order and
' stores each child's own Copy result in a new instance. Equals walks them in the same order and
' stops at the first child whose Equals reports a difference. Both depend on every child type
' providing its own Copy and Equals, so adding an area takes a field, a property, a Copy line and
' an Equals line.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent

Namespace AdminSetting
    ''' <summary>
    ''' 本体機が持つ全てのFIXED値をセットに返してください。
    ''' </summary>
    Public Class CDevicePermanentSetting


#Region "メンバ変数定義"

        ''' <summary>
        ''' Each field is created with New at its declaration, so every property returns a
        ''' non-Nothing default object as soon as the class is constructed. The 27 fields map one to
        ''' one onto the properties below and onto the lines of Copy and Equals.
        ''' </summary>
        Private myPrintSetting As New CPrintSetting
        Private myCopySetting As New CCopySetting
        Private myScan As New CScan
        Private myFax As New CPermanentFax
        ''' <summary>
        ''' Fax, Ifax and ImageAdjust are backed by types with a Permanent prefix (CPermanentFax,
        ''' CPermanentIfax, CPermanentImageAdjust), while their property names drop it, so trace
        ''' them by type name.
        ''' </summary>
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
        ''' <summary>
        ''' From here down, New is written with empty parentheses; in VB this means the same as New
        ''' without them.
        ''' </summary>
        Private myAuthDeviceSetting As New CAuthDeviceSetting()
        Private myHeaderFooterInf As New CHeaderFooterInf()
        Private myFileListStamp As New CFileListStamp()
        Private myBox As New CBox()
#End Region

#Region "プロパティ定義"

        ''' <summary>
        ''' Each property is a plain get/set over its field with no validation. The getter hands out
        ''' the stored object itself, so changes made through it alter this instance. The setter
        ''' also accepts Nothing, after which Copy or Equals throws when it calls a method on that
        ''' child.
        ''' </summary>
        Public Property PrintSetting() As CPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal value As CPrintSetting)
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
        ''' <summary>
        ''' As with every other property, assigning an object here makes this instance share it with
        ''' the caller until Copy produces a separate tree.
        ''' </summary>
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
        Public Property ScannerImageArea() As CScannerImageArea
            Get
                Return myScannerImageArea
            End Get
            Set(ByVal value As CScannerImageArea)
                myScannerImageArea = value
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
                Return myCounter
            End Get
            Set(ByVal value As CCounter)
                myCounter = value
            End Set
        End Property
        Public Property Admin() As CAdmin
            Get
                Return myAdmin
            End Get
            Set(ByVal value As CAdmin)
                myAdmin = value
            End Set
        End Property
        Public Property Tsi() As CTsi
            Get
                Return myTsi
            End Get
            Set(ByVal value As CTsi)
                myTsi = value
            End Set
        End Property
        Public Property WorkingDaySetting() As CWorkingDaySetting
            Get
                Return myWorkingDaySetting
            End Get
            Set(ByVal value As CWorkingDaySetting)
                myWorkingDaySetting = value
            End Set
        End Property
        ''' <summary>
        ''' NetworkFaxPermanentInf and the members after it follow the same get/set pattern and
        ''' appear in the same relative order in Copy and Equals.
        ''' </summary>
        Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
            Get
                Return myNetworkFaxPermanentInf
            End Get
            Set(ByVal value As CNetworkFaxPermanentInf)
                myNetworkFaxPermanentInf = value
            End Set
        End Property
        Public Property ReferLicenceSetting() As CReferLicenceSetting
            Get
                Return myReferLicenceSetting
            End Get
            Set(ByVal value As CReferLicenceSetting)
                myReferLicenceSetting = value
            End Set
        End Property
        Public Property AuthDeviceSetting() As CAuthDeviceSetting
            Get
                Return myAuthDeviceSetting
            End Get
            Set(ByVal value As CAuthDeviceSetting)
                myAuthDeviceSetting = value
            End Set
        End Property
        Public Property HeaderFooterInf() As CHeaderFooterInf
            Get
                Return myHeaderFooterInf
            End Get
            Set(ByVal value As CHeaderFooterInf)
                myHeaderFooterInf = value
            End Set
        End Property
        Public Property FileListStamp() As CFileListStamp
            Get
                Return myFileListStamp
            End Get
            Set(ByVal value As CFileListStamp)
                myFileListStamp = value
            End Set
        End Property
        ''' <summary>
        ''' Box is the last member and both Copy and Equals end with it, so a new member should also
        ''' be appended at the end of both methods to keep the three lists aligned.
        ''' </summary>
        Public Property Box() As CBox
            Get
                Return myBox
            End Get
            Set(ByVal value As CBox)
                myBox = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' The constructor only calls the base Object constructor. The defaults come from the field
        ''' initializers, which VB runs right after the MyBase.New call.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "状態コピー"

        ''' <summary>
        ''' オブジェクト完全コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CDevicePermanentSetting

            ' The new instance first gets its own 27 default children from the field initializers,
            ' and each one is then replaced by a copy, so those defaults are built and discarded.
            Dim objInfo As New CDevicePermanentSetting
            With objInfo
                ' Each line calls the child's own Copy, so how independent the result is depends
                ' on how deeply each child type copies. If PrintSetting is Nothing, this first
                ' line throws NullReferenceException and nothing is returned.
                .PrintSetting = Me.PrintSetting.Copy()
                .CopySetting = Me.CopySetting.Copy()
                .Scan = Me.Scan.Copy()
                .Fax = Me.Fax.Copy()
                .Ifax = Me.Ifax.Copy()
                .SystemPermanentSetting = Me.SystemPermanentSetting.Copy()
                .Panel = Me.Panel.Copy()
                .Power = Me.Power.Copy()
                .DateTimeSetting = Me.DateTimeSetting.Copy()
                .Alert = Me.Alert.Copy()
                .WeeklyTimer = Me.WeeklyTimer.Copy()
                .ImageAdjust = Me.ImageAdjust.Copy()
                .PaperFeedTray = Me.PaperFeedTray.Copy()
                .CommonPaperHandling = Me.CommonPaperHandling.Copy()
                .OperationLevel = Me.OperationLevel.Copy()
                .ScannerImageArea = Me.ScannerImageArea.Copy()
                .Security = Me.Security.Copy()
                .Counter = Me.Counter.Copy()
                .Admin = Me.Admin.Copy()
                .Tsi = Me.Tsi.Copy()
                .WorkingDaySetting = Me.WorkingDaySetting.Copy()
                .NetworkFaxPermanentInf = Me.NetworkFaxPermanentInf.Copy()
                .ReferLicenceSetting = Me.ReferLicenceSetting.Copy()
                .AuthDeviceSetting = Me.AuthDeviceSetting.Copy()
                .HeaderFooterInf = Me.HeaderFooterInf.Copy()
                .FileListStamp = Me.FileListStamp.Copy()
                .Box = Me.Box.Copy()
            End With

            ' At this level the returned object shares no child references with Me, so replacing a
            ' property on either side leaves the other untouched.
            Return objInfo
        End Function
#End Region

#Region "状態比較"

        ''' <summary>
        ''' オブジェクト状態を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 / False:不一致</returns>
        Public Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean

            ' objInfo must not be Nothing, because reading .PrintSetting from it throws
            ' NullReferenceException. A child set to Nothing on the Me side throws the same way
            ' when its Equals is called.
            With objInfo
                ' The checks short-circuit. For example, if only Scan differs, the result is False
                ' after three comparisons (PrintSetting, CopySetting, Scan), and the remaining 24
                ' children are never compared.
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
            End With

            ' True is reached only when all 27 child comparisons pass. This Equals takes a
            ' CDevicePermanentSetting and does not override Object.Equals. Callers that hold the
            ' value as Object, such as generic collections using the default comparer, therefore
            ' get Object.Equals instead.
            Return True
        End Function
#End Region


    End Class
    
End Namespace
