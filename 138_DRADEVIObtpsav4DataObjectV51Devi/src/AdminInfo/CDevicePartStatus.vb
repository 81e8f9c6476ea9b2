' Groups the status of a device's parts, serialized in the AdminInfo XML namespace: feed trays,
' output trays, ADF, platen, key device, HDD, toners and RDS. The constructor gives every part a
' new instance. Copy builds a new instance and replaces each part with that part's own Copy.
' Equals checks the parts in a fixed order and stops at the first mismatch. Because Copy and
' Equals call into every part, each property must hold an instance whenever they run.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV51.Device.AdminInfo")> _
    Public Class CDevicePartStatus
        ''' <summary>
        ''' All eight fields start as instances created by the constructor; only the property
        ''' setters can replace them.
        ''' </summary>
        Private myFeedTrayStatusList As PartStatus.CFeedTrayStatusList
        Private myOutputTrayStatusList As PartStatus.COutputTrayStatusList
        Private myAdf As PartStatus.CAdfStatus
        Private myPlaten As PartStatus.CPlaten
        Private myKeyDevice As PartStatus.CKeyDevice
        Private myHdd As PartStatus.CHdd
        Private myTonerStatusList As PartStatus.CTonerStatusList
        Private myRds As PartStatus.CRds

#Region "プロパティ"
        '給紙トレイ情報の設定
        Public Overloads Property FeedTrayStatusList() As PartStatus.CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.CFeedTrayStatusList)
                ' Stores the given reference as-is. A Nothing value here makes later Copy or
                ' Equals calls fail when they reach this part.
                myFeedTrayStatusList = Value
            End Set
        End Property

        '排紙トレイ情報の設定
        Public Overloads Property OutputTrayStatusList() As PartStatus.COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal Value As PartStatus.COutputTrayStatusList)
                myOutputTrayStatusList = Value
            End Set
        End Property

        'ADF情報の設定
        Public Overloads Property Adf() As PartStatus.CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal Value As PartStatus.CAdfStatus)
                myAdf = Value
            End Set
        End Property

        '原稿台情報の設定
        Public Overloads Property Platen() As PartStatus.CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal Value As PartStatus.CPlaten)
                myPlaten = Value
            End Set
        End Property

        'キーデバイスの設定
        Public Overloads Property KeyDevice() As PartStatus.CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal Value As PartStatus.CKeyDevice)
                myKeyDevice = Value
            End Set
        End Property

        'HDD情報の設定
        Public Overloads Property Hdd() As PartStatus.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As PartStatus.CHdd)
                myHdd = Value
            End Set
        End Property

        'Tonerの設定
        Public Overloads Property TonerStatusList() As PartStatus.CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal Value As PartStatus.CTonerStatusList)
                myTonerStatusList = Value
            End Set
        End Property

        'RDS情報の設定
        Public Overloads Property Rds() As PartStatus.CRds
            Get
                Return myRds
            End Get
            Set(ByVal Value As PartStatus.CRds)
                myRds = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every part is created up front, so a new instance can be copied or compared right
            ' away.
            myFeedTrayStatusList = New PartStatus.CFeedTrayStatusList
            myOutputTrayStatusList = New PartStatus.COutputTrayStatusList
            myAdf = New PartStatus.CAdfStatus
            myPlaten = New PartStatus.CPlaten
            myKeyDevice = New PartStatus.CKeyDevice
            myHdd = New PartStatus.CHdd
            myTonerStatusList = New PartStatus.CTonerStatusList
            myRds = New PartStatus.CRds
        End Sub

        ''' <summary>
        ''' インスタンスコピー
        ''' </summary>
        Public Function Copy() As CDevicePartStatus
            ' The constructor has already filled each part. The assignments below overwrite them
            ' with copies of this instance's parts.
            Dim myPartStatus As New CDevicePartStatus

            With myPartStatus
                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                .Hdd = Me.Hdd.Copy
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy
            End With

            ' The returned instance shares no part with this one by reference, as long as each
            ' part's Copy returns a new object.
            Return myPartStatus
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean

            ' objInfo must be an instance, because each part is read from it without a check. The
            ' order is feed trays, output trays, ADF, platen, key device, HDD, toners, then RDS.
            With objInfo
                '給紙トレイリストの比較
                If Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) <> True Then
                    ' Testing "<> True" behaves the same as "Not": any False result from a part's
                    ' Equals returns False at once.
                    Return False
                End If

                '排紙トレイリストの比較
                If Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) <> True Then
                    Return False
                End If

                'ADFの比較
                If Me.Adf.Equals(.Adf) <> True Then
                    Return False
                End If

                '原稿台の比較
                If Me.Platen.Equals(.Platen) <> True Then
                    Return False
                End If

                'キーデバイスの比較
                If Me.KeyDevice.Equals(.KeyDevice) <> True Then
                    Return False
                End If

                'HDDの比較
                If Me.Hdd.Equals(.Hdd) <> True Then
                    Return False
                End If

                'Tonerリストの比較
                If Me.TonerStatusList.Equals(.TonerStatusList) <> True Then
                    Return False
                End If

                'RDSの比較
                If Me.Rds.Equals(.Rds) <> True Then
                    Return False
                End If

            End With

            ' Reached only when all eight parts report equal.
            Return True
        End Function
#End Region
    End Class
End Namespace
