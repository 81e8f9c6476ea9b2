' Collects the status of a device's parts into eight members: lists for feed trays, output trays
' and toners, and single objects for the ADF, platen, key device, HDD and RDS. Each member is
' created by its field initializer, so a new instance holds a part object rather than Nothing.
' Copy fills a new holder with each part's own Copy. Equals walks the same eight parts in
' declaration order, delegating to each part's Equals and returning False at the first mismatch.
' Both methods need every part set, since they call into each one.
Option Explicit On 

Namespace AdminInfo
    ''' <summary>各パーツのステータス情報クラス</summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminInfo")> _
    Public Class CDevicePartStatus

#Region "Field"

        ''' <summary>給紙トレイステータス(リスト)</summary>
        Private myFeedTrayStatusList As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CFeedTrayStatusList = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CFeedTrayStatusList

        ''' <summary>排紙トレイステータス(リスト)</summary>
        Private myOutputTrayStatusList As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.COutputTrayStatusList = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.COutputTrayStatusList

        ''' <summary>ADFステータス</summary>
        Private myAdf As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CAdfStatus = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CAdfStatus

        ''' <summary>プラテンステータス</summary>
        Private myPlaten As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CPlaten = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CPlaten

        ''' <summary>キーデバイスステータス</summary>
        Private myKeyDevice As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CKeyDevice = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CKeyDevice

        ''' <summary>HDDステータス</summary>
        Private myHdd As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CHdd = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CHdd

        ''' <summary>トナーステータス(リスト)</summary>
        Private myTonerStatusList As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CTonerStatusList = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CTonerStatusList

        ''' <summary>RDSステータス</summary>
        Private myRds As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CRds = New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CRds

#End Region

#Region "Property"

        ''' <summary>給紙トレイステータス(リスト)</summary>
        Public Property FeedTrayStatusList() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CFeedTrayStatusList
            Get
                ' The getter hands back the held list itself, so adding to or removing from it
                ' changes this object's state and what Copy and Equals see.
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CFeedTrayStatusList)
                ' Stored as given, with no Copy call; use Copy on the holder when an independent
                ' set of parts is needed.
                myFeedTrayStatusList = Value
            End Set
        End Property

        ''' <summary>排紙トレイステータス(リスト)</summary>
        Public Property OutputTrayStatusList() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        ''' <summary>ADFステータス</summary>
        Public Property Adf() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CAdfStatus)
                ' Assigning Nothing to this or any other part makes Copy and Equals throw
                ' NullReferenceException when they reach that part.
                myAdf = Value
            End Set
        End Property

        ''' <summary>プラテンステータス</summary>
        Public Property Platen() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        ''' <summary>キーデバイスステータス</summary>
        Public Property KeyDevice() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        ''' <summary>HDDステータス</summary>
        Public Property Hdd() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property

        ''' <summary>トナーステータス(リスト)</summary>
        Public Property TonerStatusList() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        ''' <summary>RDSステータス</summary>
        Public Property Rds() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminInfo.PartStatus.CRds)
                myRds = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>新しいインスタンスを生成します。</summary>
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' オブジェクトのコピーを生成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CDevicePartStatus
            ' The new holder starts with its own initializer-created parts; the eight assignments
            ' below replace every one of them, so none of the initializer parts remain in the
            ' result.
            Dim wCopy As CDevicePartStatus = New CDevicePartStatus
            With wCopy
                ' Lists and single parts are copied alike, through their own Copy methods. A new
                ' part added to this class needs a line here and a branch in Equals, or copies and
                ' comparisons will ignore it.
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy()
                .Platen = Me.Platen.Copy()
                .KeyDevice = Me.KeyDevice.Copy()
                .Hdd = Me.Hdd.Copy()
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy()
            End With
            Return wCopy

        End Function

        ''' <summary>
        ''' オブジェクトが等しいかどうかを決定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>等しい場合はTrue, 等しくない場合はFalseを返す。</returns>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' objInfo must not be Nothing. Parts are compared in this order: feed trays, output
            ' trays, ADF, platen, key device, HDD, toners, RDS. For example, if only the HDD
            ' differs, the first five Equals calls pass, the sixth fails, and the toner and RDS
            ' parts are never compared.
            With objInfo
                If Not Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) Then
                    Return False
                ElseIf Not Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) Then
                    Return False
                ElseIf Not Me.Adf.Equals(.Adf) Then
                    Return False
                ElseIf Not Me.Platen.Equals(.Platen) Then
                    Return False
                ElseIf Not Me.KeyDevice.Equals(.KeyDevice) Then
                    Return False
                ElseIf Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                ElseIf Not Me.TonerStatusList.Equals(.TonerStatusList) Then
                    Return False
                ElseIf Not Me.Rds.Equals(.Rds) Then
                    Return False
                End If
            End With
            ' Reached only when all eight Equals calls returned True.
            Return True
        End Function

#End Region

    End Class
End Namespace
