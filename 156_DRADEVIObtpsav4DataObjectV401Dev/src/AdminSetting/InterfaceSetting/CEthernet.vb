' Holds an Ethernet interface's settings as six string properties, serialized under the
' DataObjectV401.Device.AdminSetting.InterfaceSetting XML namespace. Nothing is parsed: the enable
' flag, the speeds and the timeout stay text exactly as assigned. Copy and Equals cover the same
' six fields, so a field added to one must also be added to the other.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting

Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.InterfaceSetting")> _
    Public Class CEthernet

#Region "Memeber"
        ''' <summary>
        ''' Every field starts as an empty string rather than Nothing; Equals relies on this because
        ''' it calls Equals on this instance's values.
        ''' </summary>
        Private myEnable As String = ""
        Private myType As String = ""
        Private myMacAddress As String = ""
        Private mySpeedConfig As String = ""
        Private myCurrentSpeed As String = ""
        Private myTimeOut As String = ""
#End Region

#Region "Const"
        ''' <summary>
        ''' These are candidate values for Type; the property setter accepts any string and does not
        ''' check it against them.
        ''' </summary>
        Public Const EthernetType_10_100BaseT As String = "Ethernet10_100BaseT"
        Public Const EthernetType_10_100_1000BaseT As String = "Ethernet10_100_1000BaseT"
        Public Const EthernetType_100_1000BaseT As String = "Ethernet100_1000BaseT"
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property
        Public Property MacAddress() As String
            Get
                Return myMacAddress
            End Get
            Set(ByVal Value As String)
                myMacAddress = Value
            End Set
        End Property
        Public Property SpeedConfig() As String
            Get
                Return mySpeedConfig
            End Get
            Set(ByVal Value As String)
                mySpeedConfig = Value
            End Set
        End Property
        Public Property CurrentSpeed() As String
            Get
                Return myCurrentSpeed
            End Get
            Set(ByVal Value As String)
                myCurrentSpeed = Value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region


#Region "Public Function"
        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CEthernet
            ' All members are immutable strings, so copying the references yields a fully
            ' independent object.
            Dim myCopy As New CEthernet
            With myCopy
                .Enable = Me.Enable
                .Type = Me.Type
                .MacAddress = Me.MacAddress
                .SpeedConfig = Me.SpeedConfig
                .CurrentSpeed = Me.CurrentSpeed
                .TimeOut = Me.TimeOut
            End With
            Return (myCopy)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CEthernet) As Boolean
            ' objInfo must not be Nothing, because its properties are read without a check. Fields
            ' are compared one by one with case-sensitive ordinal equality, so "On" and "on"
            ' differ. The overload is chosen only when the argument is typed CEthernet; through
            ' Object, the inherited identity comparison applies.
            With objInfo
                If (Not Me.Enable.Equals(.Enable)) Then
                    Return (False)
                End If
                If (Not Me.Type.Equals(.Type)) Then
                    Return (False)
                End If
                ' A MAC address written in a different letter case or with a different separator
                ' counts as a different value here.
                If (Not Me.MacAddress.Equals(.MacAddress)) Then
                    Return (False)
                End If
                If (Not Me.SpeedConfig.Equals(.SpeedConfig)) Then
                    Return (False)
                End If
                If (Not Me.CurrentSpeed.Equals(.CurrentSpeed)) Then
                    Return (False)
                End If
                If (Not Me.TimeOut.Equals(.TimeOut)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#End Region

    End Class

End Namespace
