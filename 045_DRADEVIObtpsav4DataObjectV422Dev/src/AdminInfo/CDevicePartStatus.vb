' Collects a device's part states (feed and output tray lists, ADF, platen, key device, HDD, toner
' list and RDS) into one XML-serializable object in the DataObjectV422.Device.AdminInfo namespace.
' All eight parts are instantiated with the object, and each property setter simply swaps the part
' reference. Copy creates a new instance and fills it with each part's own Copy, so the clone and
' the source hold separate part objects. Equals compares the eight parts in declaration order
' through their own Equals and returns False at the first one that differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus

Namespace AdminInfo

    ''' <summary>
    ''' デバイス部品状態情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV422.Device.AdminInfo")> _
    Public Class CDevicePartStatus

        ''' <summary>給紙トレイステータスリスト</summary>
        Private myFeedTrayStatusList As CFeedTrayStatusList = New CFeedTrayStatusList()
        ''' <summary>排紙トレイステータスリスト</summary>
        Private myOutputTrayStatusList As COutputTrayStatusList = New COutputTrayStatusList()
        ''' <summary>ADFステータス</summary>
        Private myAdf As CAdfStatus = New CAdfStatus()
        ''' <summary>原稿台ステータス</summary>
        Private myPlaten As CPlaten = New CPlaten()
        ''' <summary>キーデバイス情報</summary>
        Private myKeyDevice As CKeyDevice = New CKeyDevice()
        ''' <summary>Hdd</summary>
        Private myHdd As CHdd = New CHdd()
        ''' <summary>トナーステータスリスト</summary>
        Private myTonerStatusList As CTonerStatusList = New CTonerStatusList()
        ''' <summary>RDSステータス</summary>
        Private myRds As CRds = New CRds()

        ''' <summary>給紙トレイステータスリスト</summary>
        Public Property FeedTrayStatusList() As CFeedTrayStatusList
            Get
                Return Me.myFeedTrayStatusList
            End Get
            Set(ByVal value As CFeedTrayStatusList)
                ' Stores the given reference without copying, so the caller and this object then
                ' share the same list.
                Me.myFeedTrayStatusList = value
            End Set
        End Property
        ''' <summary>排紙トレイステータスリスト</summary>
        Public Property OutputTrayStatusList() As COutputTrayStatusList
            Get
                Return Me.myOutputTrayStatusList
            End Get
            Set(ByVal value As COutputTrayStatusList)
                Me.myOutputTrayStatusList = value
            End Set
        End Property
        ''' <summary>ADFステータス</summary>
        Public Property Adf() As CAdfStatus
            Get
                Return Me.myAdf
            End Get
            Set(ByVal value As CAdfStatus)
                Me.myAdf = value
            End Set
        End Property
        ''' <summary>原稿台ステータス</summary>
        Public Property Platen() As CPlaten
            Get
                Return Me.myPlaten
            End Get
            Set(ByVal value As CPlaten)
                Me.myPlaten = value
            End Set
        End Property
        ''' <summary>キーデバイス情報</summary>
        Public Property KeyDevice() As CKeyDevice
            Get
                Return Me.myKeyDevice
            End Get
            Set(ByVal value As CKeyDevice)
                Me.myKeyDevice = value
            End Set
        End Property
        ''' <summary>Hdd</summary>
        Public Property Hdd() As CHdd
            Get
                Return Me.myHdd
            End Get
            Set(ByVal value As CHdd)
                Me.myHdd = value
            End Set
        End Property
        ''' <summary>トナーステータスリスト</summary>
        Public Property TonerStatusList() As CTonerStatusList
            Get
                Return Me.myTonerStatusList
            End Get
            Set(ByVal value As CTonerStatusList)
                Me.myTonerStatusList = value
            End Set
        End Property
        ''' <summary>RDSステータス</summary>
        Public Property Rds() As CRds
            Get
                Return Me.myRds
            End Get
            Set(ByVal value As CRds)
                Me.myRds = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''  Copy機能
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
            ' オブジェクト生成
            Dim objInstance As New CDevicePartStatus()
            ' Overwrites the freshly created default parts with copies of this instance's parts,
            ' one per property, in field order.
            With objInstance
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
                .Adf = Me.Adf.Copy()
                .Platen = Me.Platen.Copy()
                .KeyDevice = Me.KeyDevice.Copy()
                .Hdd = Me.Hdd.Copy()
                .TonerStatusList = Me.TonerStatusList.Copy()
                .Rds = Me.Rds.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            Dim workObjInfo As CDevicePartStatus
            workObjInfo = objInfo
            ' Fixed order: the trays first, then ADF, platen, key device, HDD, toner and RDS. A
            ' difference in an early part skips all later comparisons.
            If (Not Me.FeedTrayStatusList.Equals(workObjInfo.FeedTrayStatusList)) Then
                Return False
            End If
            If (Not Me.OutputTrayStatusList.Equals(workObjInfo.OutputTrayStatusList)) Then
                Return False
            End If
            If (Not Me.Adf.Equals(workObjInfo.Adf)) Then
                Return False
            End If
            If (Not Me.Platen.Equals(workObjInfo.Platen)) Then
                Return False
            End If
            If (Not Me.KeyDevice.Equals(workObjInfo.KeyDevice)) Then
                Return False
            End If
            If (Not Me.Hdd.Equals(workObjInfo.Hdd)) Then
                Return False
            End If
            If (Not Me.TonerStatusList.Equals(workObjInfo.TonerStatusList)) Then
                Return False
            End If
            If (Not Me.Rds.Equals(workObjInfo.Rds)) Then
                Return False
            End If
            ' Reached only when all eight parts compared equal.
            Return True
        End Function

    End Class

End Namespace
