' Holds eight child status objects for device parts and exposes each through a plain read/write
' property, so the whole group can be XML-serialized under the AdminInfo namespace. The
' constructor creates every child up front, so a new instance starts with no Nothing members. Copy
' builds a deep copy by handing each child to that child's own Copy. Equals compares the children
' one by one through each child's Equals and stops at the first difference. Both methods read
' every child, so every property must hold an object when either one runs.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.PartStatus
Imports System.Xml.Serialization

Namespace AdminInfo
''' <summary>
''' 本体パーツ情報
''' </summary>
<XmlTypeAttribute([Namespace]:="DataObjectV42.Device.AdminInfo")> _
Public Class CDevicePartStatus
    ''' <summary>
    ''' Each of the eight fields starts as a fresh instance from New. The setters accept any value,
    ''' including Nothing, and do no checking.
    ''' </summary>
    Private myFeedTrayStatusList As CFeedTrayStatusList
    Private myOutputTrayStatusList As COutputTrayStatusList
    Private myAdf As CAdfStatus
    Private myPlaten As CPlaten
    Private myKeyDevice As CKeyDevice
    Private myHdd As CHdd
    Private myTonerStatusList As CTonerStatusList
    Private myRds As CRds

    ''' <summary>
    ''' 給紙トレイ状態クラスプロパティ
    ''' </summary>
    Public Property FeedTrayStatusList() As CFeedTrayStatusList
        Get
            FeedTrayStatusList = myFeedTrayStatusList
        End Get
        Set(ByVal Value As CFeedTrayStatusList)
            myFeedTrayStatusList = Value
        End Set
    End Property

    ''' <summary>
    ''' 排紙トレイ状態クラスプロパティ
    ''' </summary>
    Public Property OutputTrayStatusList() As COutputTrayStatusList
        Get
            OutputTrayStatusList = myOutputTrayStatusList
        End Get
        Set(ByVal Value As COutputTrayStatusList)
            myOutputTrayStatusList = Value
        End Set
    End Property

    ''' <summary>
    ''' 自動両面原稿送り装置状態クラスプロパティ
    ''' </summary>
    Public Property Adf() As CAdfStatus
        Get
            Adf = myAdf
        End Get
        Set(ByVal Value As CAdfStatus)
            myAdf = Value
        End Set
    End Property

    ''' <summary>
    ''' プラテン動作状態クラスプロパティ
    ''' </summary>
    Public Property Platen() As CPlaten
        Get
            Platen = myPlaten
        End Get
        Set(ByVal Value As CPlaten)
            myPlaten = Value
        End Set
    End Property

    ''' <summary>
    ''' キーデバイス状態プロパティクラス
    ''' </summary>
    Public Property KeyDevice() As CKeyDevice
        Get
            KeyDevice = myKeyDevice
        End Get
        Set(ByVal Value As CKeyDevice)
            myKeyDevice = Value
        End Set
    End Property

    ''' <summary>
    ''' ＨＤＤ状態プロパティクラス
    ''' </summary>
    Public Property Hdd() As CHdd
        Get
            Hdd = myHdd
        End Get
        Set(ByVal Value As CHdd)
            myHdd = Value
        End Set
    End Property

    ''' <summary>
    ''' トナーステータス状態クラスプロパティ
    ''' </summary>
    Public Property TonerStatusList() As CTonerStatusList
        Get
            TonerStatusList = myTonerStatusList
        End Get
        Set(ByVal Value As CTonerStatusList)
            myTonerStatusList = Value
        End Set
    End Property

    ''' <summary>
    ''' ReDS状態クラスプロパティ
    ''' </summary>
    Public Property Rds() As CRds
        Get
            Rds = myRds
        End Get
        Set(ByVal Value As CRds)
            myRds = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Creating every child here is what lets Copy and Equals call into the children without
        ' null checks. It also gives XmlSerializer the public parameterless constructor it needs.
        myFeedTrayStatusList = New CFeedTrayStatusList
        myOutputTrayStatusList = New COutputTrayStatusList
        myAdf = New CAdfStatus
        myPlaten = New CPlaten
        myKeyDevice = New CKeyDevice
        myHdd = New CHdd
        myTonerStatusList = New CTonerStatusList
        myRds = New CRds
    End Sub

    ''' <summary>
    ''' インスタンスコピー関数
    ''' </summary>
    Public Function Copy() As CDevicePartStatus
        ' The constructor of objNew has already made fresh children, but they are replaced at once
        ' by copies of this instance's children. How deep the result goes therefore depends on
        ' each child's Copy.
        Dim objNew As New CDevicePartStatus
        With objNew
            .FeedTrayStatusList = FeedTrayStatusList.Copy
            .OutputTrayStatusList = OutputTrayStatusList.Copy
            .Adf = Adf.Copy
            .Platen = Platen.Copy
            .KeyDevice = KeyDevice.Copy
            .Hdd = Hdd.Copy
            .TonerStatusList = TonerStatusList.Copy
            .Rds = Rds.Copy
        End With
        Copy = objNew
    End Function


    ''' <summary>
    ''' インスタンス等価評価関数
    ''' </summary>
    Public Shadows Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
        With objInfo
            ' The checks run in field order, and the first mismatch returns False without
            ' evaluating the rest. What counts as equal for each part is whatever that child's own
            ' Equals defines.
            If Not (FeedTrayStatusList.Equals(.FeedTrayStatusList)) Then
                Equals = False
                Exit Function
            End If
            If Not (OutputTrayStatusList.Equals(.OutputTrayStatusList)) Then
                Equals = False
                Exit Function
            End If
            If Not (Adf.Equals(.Adf)) Then
                Equals = False
                Exit Function
            End If
            If Not (Platen.Equals(.Platen)) Then
                Equals = False
                Exit Function
            End If
            If Not (KeyDevice.Equals(.KeyDevice)) Then
                Equals = False
                Exit Function
            End If
            If Not (Hdd.Equals(.Hdd)) Then
                Equals = False
                Exit Function
            End If
            If Not (TonerStatusList.Equals(.TonerStatusList)) Then
                Equals = False
                Exit Function
            End If
            If Not (Rds.Equals(.Rds)) Then
                Equals = False
                Exit Function
            End If
        End With
        ' Reached only when all eight child comparisons have succeeded.
        Equals = True
    End Function

End Class

End Namespace
