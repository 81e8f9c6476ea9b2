' Aggregates the status of a device's parts: feed and output tray lists, Adf, Platen, KeyDevice,
' Hdd, the toner status list, and Rds. Each part is created with the object and stored behind a
' plain read-write property for XmlSerializer. Each is handled only through its own Copy and
' Equals. Copy assembles a new aggregate from the eight part copies, and Equals compares the parts
' in field order, stopping at the first difference.
Namespace AdminInfo

    ''' <summary>
    ''' デバイス部品状態情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV612.Device.AdminInfo")> _
Public Class CDevicePartStatus

        '給紙トレイ
        Private myFeedTrayStatusList As New PartStatus.CFeedTrayStatusList
        '排紙トレイ
        Private myOutputTrayStatusList As New PartStatus.COutputTrayStatusList
        'ADFのステータス
        Private myAdf As New PartStatus.CAdfStatus
        'Platenのステータス
        Private myPlaten As New PartStatus.CPlaten
        '操作部情報
        Private myKeyDevice As New PartStatus.CKeyDevice
        'HDD関連ステータス
        Private myHdd As New PartStatus.CHdd
        'トナー状態情報
        Private myTonerStatusList As New PartStatus.CTonerStatusList
        'RDS
        Private myRds As New PartStatus.CRds
#Region "プロパティー"
        'READ-WRITE
        Public Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return (myFeedTrayStatusList)
            End Get
            Set(ByVal Value As PartStatus.CFeedTrayStatusList)
                ' The setter keeps the caller's reference. Setting Nothing makes later Copy or
                ' Equals calls throw when they reach this part.
                myFeedTrayStatusList = Value
            End Set
        End Property
        'READ-WRITE
        Public Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return (myOutputTrayStatusList)
            End Get
            Set(ByVal Value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        'READ-WRITE
        'ADFのステータス
        Public Property Adf() As PartStatus.CAdfStatus
            Get
                Return (myAdf)
            End Get
            Set(ByVal Value As PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property

        'READ-WRITE
        'Platenのステータス
        Public Property Platen() As PartStatus.CPlaten
            Get
                Return (myPlaten)
            End Get
            Set(ByVal Value As PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        'READ-WRITE
        '操作部情報
        Public Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return (myKeyDevice)
            End Get
            Set(ByVal Value As PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        'READ-WRITE
        'HDD関連ステータス
        Public Property Hdd() As PartStatus.CHdd
            Get
                Return (myHdd)
            End Get
            Set(ByVal Value As PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property


        'READ-WRITE
        'トナー状態情報
        Public Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return (myTonerStatusList)
            End Get
            Set(ByVal Value As PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        'READ-WRITE
        'RDS
        Public Property Rds() As PartStatus.CRds
            Get
                Return (myRds)
            End Get
            Set(ByVal Value As PartStatus.CRds)
                myRds = Value
            End Set
        End Property

#End Region
#Region "コンストラクタ"

        ''' <summary>
        ''' Nothing to set up, because the field initializers already create every part.
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

        'コピー処理
        Public Function Copy() As CDevicePartStatus

            ' The fresh parts built by this constructor are all overwritten in the With block.
            Dim objInstanceData As New CDevicePartStatus       'コピー先インスタンス
            Dim objOriginal As CDevicePartStatus = Me          '自インスタンス

            With objInstanceData                                'コピー処理実行
                ' Every part, including the three lists, is taken from its own Copy rather than
                ' assigned by reference.
                .FeedTrayStatusList = objOriginal.FeedTrayStatusList.Copy()
                .OutputTrayStatusList = objOriginal.OutputTrayStatusList.Copy()
                .Adf = objOriginal.Adf.Copy()
                .Platen = objOriginal.Platen.Copy()
                .KeyDevice = objOriginal.KeyDevice.Copy()
                .Hdd = objOriginal.Hdd.Copy()
                .TonerStatusList = objOriginal.TonerStatusList.Copy()
                .Rds = objOriginal.Rds.Copy()
            End With

            Return objInstanceData
        End Function

#Region "等価チェック"
        ''' <summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価, False：非等価</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            ' objInfo must not be Nothing, since its parts are read directly.
            Dim thisTarget As CDevicePartStatus = objInfo          '比較対象

            '等価比較
            If Not Me.FeedTrayStatusList.Equals(thisTarget.FeedTrayStatusList()) Then Return (False)
            If Not Me.OutputTrayStatusList.Equals(thisTarget.OutputTrayStatusList()) Then Return (False)
            If Not Me.Adf.Equals(thisTarget.Adf()) Then Return (False)
            If Not Me.Platen.Equals(thisTarget.Platen()) Then Return (False)
            If Not Me.KeyDevice.Equals(thisTarget.KeyDevice()) Then Return (False)
            If Not Me.Hdd.Equals(thisTarget.Hdd()) Then Return (False)
            If Not Me.TonerStatusList.Equals(thisTarget.TonerStatusList()) Then Return (False)
            ' Rds is checked last, so it is reached only when the other seven parts are equal.
            If Not Me.Rds.Equals(thisTarget.Rds()) Then Return (False)

            ' True only when all eight part comparisons pass.
            Return (True)

        End Function
#End Region

    End Class

End Namespace
