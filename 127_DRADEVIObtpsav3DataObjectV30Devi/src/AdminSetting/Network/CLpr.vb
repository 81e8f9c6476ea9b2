' Holds LPR settings: an enable flag, a port number as text, and a nested Parameter.CLprQueueList.
' Copy and Equals work field by field and clone or compare the queue list through its own methods.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    'DataObjectV30.Device.AdminSetting.Network.CLpr()
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CLpr
        'lpr
        '必須情報＊＊＊
        'Enable
        'PortNo
        'QueueList Parameter.CLprQueueList
        Private myEnable As String = "False"
        ''' <summary>
        ''' Starts empty, whereas Enable starts as "False". The port text is never converted to a
        ''' number here.
        ''' </summary>
        Private myPortNo As String = ""
        Private myQueueList As New Parameter.CLprQueueList
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal Value As Parameter.CLprQueueList)
                myQueueList = Value
            End Set
        End Property
        Public Function Copy() As CLpr
            Dim lp As New CLpr
            With lp
                .Enable = Enable
                .PortNo = PortNo
                .QueueList = QueueList.Copy
            End With
            Return lp
        End Function
        ''' <summary>
        ''' Enable and PortNo are compared ordinally before the queue list. A port written as "515"
        ''' in one object and " 515" in the other makes them unequal without consulting
        ''' CLprQueueList.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not QueueList.Equals(.QueueList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
