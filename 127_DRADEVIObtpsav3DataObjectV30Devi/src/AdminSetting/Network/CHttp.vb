' Holds HTTP settings as an Enable string and a nested Parameter.CPortList. Copy clones the list
' through CPortList.Copy, and Equals delegates to CPortList.Equals once the Enable strings match.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    'DataObjectV30.Device.AdminSetting.Network.CHttp()
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CHttp
        'http
        '必須情報＊＊＊
        'Enable
        'PortList  CPortList
        Private myEnable As String = "False"
        ''' <summary>
        ''' Created with the object, so PortList is not Nothing for Copy or Equals unless a caller
        ''' assigns Nothing.
        ''' </summary>
        Private myPortList As New Parameter.CPortList
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PortList() As Parameter.CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal Value As Parameter.CPortList)
                myPortList = Value
            End Set
        End Property

        Public Function Copy() As CHttp
            Dim Http As New CHttp()
            With Http
                .Enable = Enable
                .PortList = PortList.Copy()
            End With
            Return Http
        End Function

        ''' <summary>
        ''' This class has no Boolean IsEnable, so callers work with the Enable text directly, and
        ''' comparisons are ordinal on that text.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHttp) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not PortList.Equals(.PortList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
