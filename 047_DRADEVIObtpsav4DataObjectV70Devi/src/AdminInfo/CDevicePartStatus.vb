' Collects the status of a device's physical parts: feed and output tray lists, ADF, platen, key
' device, HDD, toner list and Rds, each created with the instance. Copy produces a deep copy by
' calling each part's Copy. Equals compares the eight parts in a fixed order and returns False at
' the first mismatch. Parts are replaced through the property setters, and the class itself does
' not check what they are given.
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.AdminInfo")> _
Public Class CDevicePartStatus

#Region " Field "

    ''XmlElementは順序で指定できない(属性は指定可能)
    ''' <summary>給紙トレイ一覧リスト</summary>
    Private myFeedTrayStatusList As New PartStatus.CFeedTrayStatusList 'CFeedTrayStatusList(v4.DataObjectV70.Device.AdminInfo.CDevicePartStatus.xsd)
    ''' <summary>排紙トレイ一覧リスト</summary>
    Private myOutputTrayStatusList As New PartStatus.COutputTrayStatusList 'COutputTrayStatusList(v4.DataObjectV70.Device.AdminInfo.CDevicePartStatus.xsd)
    ''' <summary>ADF状態</summary>
    Private myAdf As New PartStatus.CAdfStatus 'CAdfStatus(v4.DataObjectV70.Device.AdminInfo.CDevicePartStatus.xsd)
    ''' <summary>プラテン状態</summary>
    Private myPlaten As New PartStatus.CPlaten 'CPlaten(v4.DataObjectV70.Device.AdminInfo.CDevicePartStatus.xsd)
    ''' <summary>キーデバイス状態</summary>
    Private myKeyDevice As New PartStatus.CKeyDevice 'CKeyDevice(v4.DataObjectV70.Device.AdminInfo.CDevicePartStatus.xsd)
    ''' <summary>HDD状態</summary>
    Private myHdd As New PartStatus.CHdd 'CHdd(v4.DataObjectV70.Device.AdminInfo.CDevicePartStatus.xsd)
    ''' <summary>トナー</summary>
    Private myTonerStatusList As New PartStatus.CTonerStatusList 'CTonerStatusList(v4.DataObjectV70.Device.AdminInfo.CDevicePartStatus.xsd)
    ''' <summary>Rds状態</summary>
    Private myRds As New PartStatus.CRds 'CRds(v4.DataObjectV70.Device.AdminInfo.CDevicePartStatus.xsd)

#End Region

#Region " Access Info "

    ''' <summary>給紙トレイ一覧リスト</summary>
    Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
        Get
            ' The getters return the live part objects, so a caller can change this object's tray
            ' status through them without calling any setter.
            Return myFeedTrayStatusList
        End Get
        Set(ByVal Value As PartStatus.CFeedTrayStatusList)
            myFeedTrayStatusList = Value
        End Set
    End Property
    ''' <summary>排紙トレイ一覧リスト</summary>
    Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
        Get
            Return myOutputTrayStatusList
        End Get
        Set(ByVal Value As PartStatus.COutputTrayStatusList)
            myOutputTrayStatusList = Value
        End Set
    End Property
    ''' <summary>ADF状態</summary>
    Public Property Adf() As PartStatus.CAdfStatus
        Get
            Return myAdf
        End Get
        Set(ByVal Value As PartStatus.CAdfStatus)
            myAdf = Value
        End Set
    End Property
    ''' <summary>プラテン状態</summary>
    Public Property Platen() As PartStatus.CPlaten
        Get
            Return myPlaten
        End Get
        Set(ByVal Value As PartStatus.CPlaten)
            myPlaten = Value
        End Set
    End Property
    ''' <summary>キーデバイス状態</summary>
    Public Property KeyDevice() As PartStatus.CKeyDevice
        Get
            Return myKeyDevice
        End Get
        Set(ByVal Value As PartStatus.CKeyDevice)
            myKeyDevice = Value
        End Set
    End Property
    ''' <summary>HDD状態</summary>
    Public Property Hdd() As PartStatus.CHdd
        Get
            Return myHdd
        End Get
        Set(ByVal Value As PartStatus.CHdd)
            myHdd = Value
        End Set
    End Property
    ''' <summary>トナー</summary>
    Public Property TonerStatusList() As PartStatus.CTonerStatusList
        Get
            Return myTonerStatusList
        End Get
        Set(ByVal Value As PartStatus.CTonerStatusList)
            myTonerStatusList = Value
        End Set
    End Property
    ''' <summary>Rds状態</summary>
    Public Property Rds() As PartStatus.CRds
        Get
            Return myRds
        End Get
        Set(ByVal Value As PartStatus.CRds)
            myRds = Value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New()

    End Sub

#End Region

#Region " Copy Equals "

    ''' <summary>
    ''' コピーを返します。
    ''' </summary>
    ''' <returns>コピー</returns>
    Public Function Copy() As CDevicePartStatus
        Copy = New CDevicePartStatus
        ' Each part gets a fresh copy from its own Copy, stored through the setter, so the result
        ' and this instance can be changed independently. A part set to Nothing makes the call on
        ' it throw NullReferenceException.
        Copy.FeedTrayStatusList = FeedTrayStatusList.Copy
        Copy.OutputTrayStatusList = OutputTrayStatusList.Copy
        Copy.Adf = Adf.Copy
        Copy.Platen = Platen.Copy
        Copy.KeyDevice = KeyDevice.Copy
        Copy.Hdd = Hdd.Copy
        Copy.TonerStatusList = TonerStatusList.Copy
        Copy.Rds = Rds.Copy
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
        With objInfo
            ' The tray lists are checked first, then the single parts, then toner and Rds; the
            ' order only decides which comparison runs first, not the result. Each part's equality
            ' is left to that part's Equals. A Nothing argument throws here instead of returning
            ' False.
            If Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) = False Then Return False       '給紙トレイ一覧リスト
            If Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) = False Then Return False       '排紙トレイ一覧リスト
            If Me.Adf.Equals(.Adf) = False Then Return False       'ADF状態
            If Me.Platen.Equals(.Platen) = False Then Return False       'プラテン状態
            If Me.KeyDevice.Equals(.KeyDevice) = False Then Return False       'キーデバイス状態
            If Me.Hdd.Equals(.Hdd) = False Then Return False       'HDD状態
            If Me.TonerStatusList.Equals(.TonerStatusList) = False Then Return False       'トナー一覧
            If Me.Rds.Equals(.Rds) = False Then Return False       'Rds状態
        End With
        ' Reached only when all eight parts have compared equal.
        Return True
    End Function

#End Region

End Class
End Namespace
