' Aggregates eight sub-objects about a device's parts into one object serialized in the
' DataObjectV611.Device.AdminInfo XML namespace. Each member starts as a new instance. Copy builds
' a new aggregate from each member's own Copy, and Equals compares the members in the same order
' and returns False at the first mismatch. Neither method walks the fields automatically, so any
' member added here has to be added to both Copy and Equals as well.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminInfo.PartStatus


Namespace AdminInfo
    ''' <summary>
    ''' （部品単位での状態/数値情報）
    ''' </summary>
    <XmlType(Namespace:="DataObjectV611.Device.AdminInfo")> _
    Public Class CDevicePartStatus
        ' <DevicePartStatus>
        Private myFeedTrayStatusList As New CFeedTrayStatusList
        ''' <summary>
        ''' Fields are initialized with New so no part is Nothing on a fresh instance. The setters
        ''' accept any value, including Nothing, which Copy and Equals would then fail on.
        ''' </summary>
        Private myOutputTrayStatusList As New COutputTrayStatusList
        Private myAdf As New CAdfStatus
        Private myPlaten As New CPlaten
        Private myKeyDevice As New CKeyDevice
        Private myHdd As New CHdd
        Private myTonerStatusList As New CTonerStatusList
        Private myRds As New CRds

        Public Property FeedTrayStatusList() As CFeedTrayStatusList
            Get
                Return myFeedTrayStatusList
            End Get
            Set(ByVal value As CFeedTrayStatusList)
                myFeedTrayStatusList = value
            End Set
        End Property

        Public Property OutputTrayStatusList() As COutputTrayStatusList
            Get
                Return myOutputTrayStatusList
            End Get
            Set(ByVal value As COutputTrayStatusList)
                myOutputTrayStatusList = value
            End Set
        End Property

        Public Property Adf() As CAdfStatus
            Get
                Return myAdf
            End Get
            Set(ByVal value As CAdfStatus)
                myAdf = value
            End Set
        End Property

        Public Property Platen() As CPlaten
            Get
                Return myPlaten
            End Get
            Set(ByVal value As CPlaten)
                myPlaten = value
            End Set
        End Property
        Public Property KeyDevice() As CKeyDevice
            Get
                Return myKeyDevice
            End Get
            Set(ByVal value As CKeyDevice)
                myKeyDevice = value
            End Set
        End Property
        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As CHdd)
                myHdd = value
            End Set
        End Property
        Public Property TonerStatusList() As CTonerStatusList
            Get
                Return myTonerStatusList
            End Get
            Set(ByVal value As CTonerStatusList)
                myTonerStatusList = value
            End Set
        End Property

        Public Property Rds() As CRds
            Get
                Return myRds
            End Get
            Set(ByVal value As CRds)
                myRds = value
            End Set
        End Property
        Public Sub New()
        End Sub

        '********************************************************************************
        '処理概要： 複製
        '引数：
        'パラメータ: 
        '戻り値：CDevicePartStatus  =複製したインスタンス
        '備考： 
        '********************************************************************************
        Public Function Copy() As CDevicePartStatus
            ' Each part is set from its own Copy instead of sharing the reference. Changing a part
            ' of the copy through its setter therefore leaves this instance untouched.
            Dim ret As New CDevicePartStatus

            With ret

                .FeedTrayStatusList = Me.FeedTrayStatusList.Copy
                .OutputTrayStatusList = Me.OutputTrayStatusList.Copy
                .Adf = Me.Adf.Copy
                .Platen = Me.Platen.Copy
                .KeyDevice = Me.KeyDevice.Copy
                'ADD ST 楕円LIVE 2016.07.12
                .Hdd = Me.Hdd.Copy
                'ADD ED 楕円LIVE 2016.07.12
                .TonerStatusList = Me.TonerStatusList.Copy
                .Rds = Me.Rds.Copy

            End With

            Return ret
        End Function


        ''' <summary>
        ''' objInfo must not be Nothing. Parts are compared in the same order Copy assigns them, and
        ''' the first part whose Equals reports a difference returns False, so later parts are not
        ''' examined.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
            With objInfo
                If Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) = False Then
                    Return False
                End If
                If Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) = False Then
                    Return False
                End If
                If Me.Adf.Equals(.Adf) = False Then
                    Return False
                End If
                If Me.Platen.Equals(.Platen) = False Then
                    Return False
                End If
                If Me.KeyDevice.Equals(.KeyDevice) = False Then
                    Return False
                End If
                'ADD ST 楕円LIVE 2016.07.12
                If Me.Hdd.Equals(.Hdd) = False Then
                    Return False
                End If
                'ADD ED 楕円LIVE 2016.07.12
                If Me.TonerStatusList.Equals(.TonerStatusList) = False Then
                    Return False
                End If  '(EMC)ADD

                If Me.Rds.Equals(.Rds) = False Then
                    Return False
                End If  '(EMC)ADD
            End With

            ' True only when all eight parts compared equal.
            Return True
        End Function
        ' </DevicePartStatus>

    End Class
End Namespace
