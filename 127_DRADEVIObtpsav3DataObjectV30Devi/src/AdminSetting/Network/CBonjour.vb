' Holds Bonjour settings, an Enable flag and a name, as strings for XmlSerializer, with a
' field-wise Copy and an ordinal Equals.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    'DataObjectV30.Device.AdminSetting.Network.CBonjour()
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CBonjour
        '必須情報＊＊＊
        'Enable
        'BonjourName
        Private myEnable As String = "False"
        Private myBonjourName As String = ""

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property BonjourName() As String
            Get
                Return myBonjourName
            End Get
            Set(ByVal Value As String)
                myBonjourName = Value
            End Set
        End Property
        Public Function Copy() As CBonjour
            Dim Bonjo As New CBonjour()
            With Bonjo
                .Enable = Enable
                .BonjourName = BonjourName
            End With
            Return Bonjo
        End Function
        ''' <summary>
        ''' Enable "False" and "false" convert to the same Boolean but are unequal here, because the
        ''' strings are compared ordinally.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBonjour) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not BonjourName.Equals(.BonjourName) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' Converts the same backing field in both directions. Enable starts as "False", so reading
        ''' IsEnable on a new object gives False. After Enable = "yes", the getter throws
        ''' InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
