' Holds a single enable flag as text for XmlSerializer, with Copy, Equals and a Boolean IsEnable
' view of the same field.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    'DataObjectV30.Device.AdminSetting.Network.CFtpd()
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CFtpd
        '必須情報＊＊＊
        'Enable
        Private myEnable As String = "False"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Function Copy() As CFtpd
            Dim Ftpd As New CFtpd()
            With Ftpd
                .Enable = Enable
            End With
            Return Ftpd
        End Function
        ''' <summary>
        ''' With only one field, the result is simply an ordinal comparison of the two Enable
        ''' strings.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFtpd) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' Kept out of the XML so that only Enable is written. Reading it throws
        ''' InvalidCastException if Enable holds text that is neither a Boolean word nor a number.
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
