' Holds the device's permanent settings as one container of 27 parts, covering print, copy, scan,
' fax and internet fax, panel, power, date and time, alerts, timers, paper handling, security,
' counters, administrator data, licence reference, authentication and box settings. Each part is
' created with New when the container is built, and each setter replaces a part with whatever it
' is given. Copy produces a new container whose parts come from each part's own Copy. Equals
' compares the same 27 parts in the same order and returns False at the first mismatch. A new part
' needs a field, a property, a Copy line and an Equals check, or copies leave it at its default
' and comparisons ignore it.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent


Namespace AdminSetting
Public Class CDevicePermanentSetting
#Region "Member"
    ''' <summary>
    ''' Each field is created with New, so a fresh container already has every part. Copy and Equals
    ''' call into every part without checking for Nothing, so none may be Nothing when they run.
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
    ''' <summary>
    ''' Holds a CReferLicenceSetting, whose only member is the ReferLicenceGroupList carrying the
    ''' licence groups and their ArraySize.
    ''' </summary>
    Private myReferLicenceSetting As New CReferLicenceSetting
    Private myAuthDeviceSetting As New CAuthDeviceSetting
    Private myHeaderFooterInf As New CHeaderFooterInf
    Private myFileListStamp As New CFileListStamp
    Private myBox As New CBox
#End Region

#Region "Interface"
    ''' <summary>
    '''プリント機能情報を取得または設定します
    '''</summary>
    Public Property PrintSetting() As CPrintSetting
        Get
            Return myPrintSetting
        End Get
        Set(ByVal Value As CPrintSetting)
            myPrintSetting = Value
        End Set
    End Property

    ''' <summary>
    '''コピー機能情報を取得または設定します
    '''</summary>
    Public Property CopySetting() As CCopySetting
        Get
            Return myCopySetting
        End Get
        Set(ByVal Value As CCopySetting)
            myCopySetting = Value
        End Set
    End Property

    ''' <summary>
    '''スキャン情報を取得または設定します
    '''</summary>
    Public Property Scan() As CScan
        Get
            Return myScan
        End Get
        Set(ByVal Value As CScan)
            myScan = Value
        End Set
    End Property

    ''' <summary>
    '''ファクス情報を取得または設定します
    '''</summary>
    Public Property Fax() As CPermanentFax
        Get
            Return myFax
        End Get
        Set(ByVal Value As CPermanentFax)
            myFax = Value
        End Set
    End Property

    ''' <summary>
    '''インターネットファクス情報を取得または設定します
    '''</summary>
    Public Property Ifax() As CPermanentIfax
        Get
            Return myIfax
        End Get
        Set(ByVal Value As CPermanentIfax)
            myIfax = Value
        End Set
    End Property

    ''' <summary>
    '''本体情報を取得または設定します
    '''</summary>
    Public Property SystemPermanentSetting() As CSystemPermanentSetting
        Get
            Return mySystemPermanentSetting
        End Get
        Set(ByVal Value As CSystemPermanentSetting)
            mySystemPermanentSetting = Value
        End Set
    End Property

    ''' <summary>
    '''パネル情報を取得または設定します
    '''</summary>
    Public Property Panel() As CPanel
        Get
            Return myPanel
        End Get
        Set(ByVal Value As CPanel)
            myPanel = Value
        End Set
    End Property

    ''' <summary>
    '''電源情報を取得または設定します
    '''</summary>
    Public Property Power() As CPower
        Get
            Return myPower
        End Get
        Set(ByVal Value As CPower)
            myPower = Value
        End Set
    End Property

    ''' <summary>
    '''日時を取得または設定します
    '''</summary>
    Public Property DateTimeSetting() As CDateTimeSetting
        Get
            Return myDateTimeSetting
        End Get
        Set(ByVal Value As CDateTimeSetting)
            myDateTimeSetting = Value
        End Set
    End Property

    ''' <summary>
    '''アラート情報を取得または設定します
    '''</summary>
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

    ''' <summary>
    '''イメージ位置調整情報を取得または設定します
    '''</summary>
    Public Property ImageAdjust() As CPermanentImageAdjust
        Get
            Return myImageAdjust
        End Get
        Set(ByVal Value As CPermanentImageAdjust)
            myImageAdjust = Value
        End Set
    End Property

    ''' <summary>
    '''給紙トレイ情報を取得または設定します
    '''</summary>
    Public Property PaperFeedTray() As CPaperFeedTray
        Get
            Return myPaperFeedTray
        End Get
        Set(ByVal Value As CPaperFeedTray)
            myPaperFeedTray = Value
        End Set
    End Property

    ''' <summary>
    '''給紙設定情報を取得または設定します
    '''</summary>
    Public Property CommonPaperHandling() As CCommonPaperHandling
        Get
            Return myCommonPaperHandling
        End Get
        Set(ByVal Value As CCommonPaperHandling)
            myCommonPaperHandling = Value
        End Set
    End Property

    ''' <summary>
    '''操作レベル情報を取得または設定します
    '''</summary>
    Public Property OperationLevel() As COperationLevel
        Get
            Return myOperationLevel
        End Get
        Set(ByVal Value As COperationLevel)
            myOperationLevel = Value
        End Set
    End Property

    ''' <summary>
    '''スキャナ読込設定情報を取得または設定します
    '''</summary>
    Public Property ScannerImageArea() As CScannerImageArea
        Get
            Return myScannerImageArea
        End Get
        Set(ByVal Value As CScannerImageArea)
            myScannerImageArea = Value
        End Set
    End Property

    ''' <summary>
    '''セキュリティに関する情報を取得または設定します
    '''</summary>
    Public Property Security() As CSecurity
        Get
            Return mySecurity
        End Get
        Set(ByVal Value As CSecurity)
            mySecurity = Value
        End Set
    End Property

    ''' <summary>
    '''集計方法を取得または設定します
    '''</summary>
    Public Property Counter() As CCounter
        Get
            Return myCounter
        End Get
        Set(ByVal Value As CCounter)
            myCounter = Value
        End Set
    End Property

    ''' <summary>
    '''管理者機能のパスワードを取得または設定します
    '''</summary>
    Public Property Admin() As CAdmin
        Get
            Return myAdmin
        End Get
        Set(ByVal Value As CAdmin)
            myAdmin = Value
        End Set
    End Property

    ''' <summary>
    '''ファクスＴＳＩを取得または設定します
    '''</summary>
    Public Property Tsi() As CTsi
        Get
            Return myTsi
        End Get
        Set(ByVal Value As CTsi)
            myTsi = Value
        End Set
    End Property

    ''' <summary>
    '''稼働日設定を取得または設定します
    '''</summary>
    Public Property WorkingDaySetting() As CWorkingDaySetting
        Get
            Return myWorkingDaySetting
        End Get
        Set(ByVal Value As CWorkingDaySetting)
            myWorkingDaySetting = Value
        End Set
    End Property

    ''' <summary>
    '''ネットワークファクス利用機能の設定を取得または設定します
    '''</summary>
    Public Property NetworkFaxPermanentInf() As CNetworkFaxPermanentInf
        Get
            Return myNetworkFaxPermanentInf
        End Get
        Set(ByVal value As CNetworkFaxPermanentInf)
            myNetworkFaxPermanentInf = value
        End Set
    End Property

    ''' <summary>
    '''ライセンスキーの設定を取得または設定します
    '''</summary>
    Public Property ReferLicenceSetting() As CReferLicenceSetting
        Get
            Return myReferLicenceSetting
        End Get
        Set(ByVal Value As CReferLicenceSetting)
            myReferLicenceSetting = Value
        End Set
    End Property

    ''' <summary>
    '''認証連携の設定を取得または設定します
    '''</summary>
    Public Property AuthDeviceSetting() As CAuthDeviceSetting
        Get
            Return myAuthDeviceSetting
        End Get
        Set(ByVal Value As CAuthDeviceSetting)
            myAuthDeviceSetting = Value
        End Set
    End Property
    ''' <summary>
    '''ヘッダフッダの設定を取得または設定します
    '''</summary>
    Public Property HeaderFooterInf() As CHeaderFooterInf
        Get
            Return myHeaderFooterInf
        End Get
        Set(ByVal Value As CHeaderFooterInf)
            myHeaderFooterInf = Value
        End Set
    End Property

    ''' <summary>
    '''[リスト情報] の[スタンプ] の支定を取得または設定します
    '''</summary>
    Public Property FileListStamp() As CFileListStamp
        Get
            Return myFileListStamp
        End Get
        Set(ByVal Value As CFileListStamp)
            myFileListStamp = Value
        End Set
    End Property

    Public Property Box() As CBox
        Get
            Return myBox
        End Get
        Set(ByVal value As CBox)
            myBox = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Works like the network container's Copy: a new object is filled part by part through its
    ''' setters, from each part's own Copy. A default instance copies cleanly. If, for instance,
    ''' Scan was set to Nothing, the Scan step throws NullReferenceException after PrintSetting and
    ''' CopySetting have already been copied into an object that is then lost.
    ''' </summary>
    Public Function Copy() As CDevicePermanentSetting
        Dim myObj As New CDevicePermanentSetting
        With myObj
            ' Each setter replaces the default part that the new object's constructor created.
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
        End With
        Return myObj
    End Function

    ''' <summary>
    ''' Marked Overloads, so it sits beside the inherited Equals(Object) rather than hiding it. An
    ''' argument typed CDevicePermanentSetting selects this part-by-part comparison. A call through
    ''' Object, such as a lookup in a List or Dictionary, uses the inherited reference comparison,
    ''' because the class neither overrides Equals(Object) nor implements IEquatable.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDevicePermanentSetting) As Boolean
        ' objInfo must not be Nothing, because reading its first part throws
        ' NullReferenceException before any result is returned.
        With objInfo
            ' Checks run in Copy's order and end at the first difference. Two settings that differ
            ' only in PrintSetting stop after one comparison, while a difference only in Box is
            ' found after the other 26 parts have all compared equal.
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
            If Not Me.WorkingDaySetting.Equals(.WorkingDaySetting) Then
                Return False
            End If
            If Not Me.NetworkFaxPermanentInf.Equals(.NetworkFaxPermanentInf) Then
                Return False
            End If
            If Not Me.ReferLicenceSetting.Equals(.ReferLicenceSetting) Then
                Return False
            End If
            If Not Me.AuthDeviceSetting.Equals(.AuthDeviceSetting) Then
                Return False
            End If
            If Not Me.HeaderFooterInf.Equals(.HeaderFooterInf) Then
                Return False
            End If
            If Not Me.FileListStamp.Equals(.FileListStamp) Then
                Return False
            End If
            If Not Me.Box.Equals(.Box) Then
                Return False
            End If
        End With
        ' Reached only when every one of the 27 parts reports equal. Each part's own Equals
        ' decides what counts as equal for that part.
        Return True
    End Function
#End Region
End Class
End Namespace
