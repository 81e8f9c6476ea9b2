' Holds HTTP protocol settings: an enable flag kept as text that defaults to "False", and a nested
' port list. Copy assigns the flag and takes the list from the list's own Copy. The typed Equals
' compares the flag first and then delegates to the list's Equals. This class has no Boolean view
' of the flag.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' [HTTP]プロトコール情報
    ''' </summary>
    ''' <remarks>[HTTP]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CHttp

#Region "Define"
        ''' <summary>ポート番号リスト設定</summary>
        Private myPortList As Parameter.CPortList
#End Region


#Region "Method"
        Public Function Copy() As CHttp
            Dim newObj As New CHttp
            With newObj
                .Enable = Me.Enable
                ' Duplicates the port list through its own Copy, so the two instances do not share
                ' one list object.
                .PortList = Me.PortList.Copy()
            End With
            Copy = newObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                ' Delegates to the port-list type's Equals, so how ports are matched is decided
                ' there, not here.
                If Not PortList.Equals(.PortList) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Constructor"
        Public Sub New()
            ' Ensures a new instance always has a port list for Copy and Equals to call into.
            myPortList = New Parameter.CPortList
        End Sub
#End Region

#Region "Property"
        ''' <summary>[HTTP]有効状態を設定</summary>
        Private myEnable As String = "False"

        ''' <summary>
        ''' [HTTP]有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>ポート番号リスト設定</summary>
        ''' <value>ポート番号リスト</value>
        ''' <returns>ポート番号リスト</returns>
        Public Property PortList() As Parameter.CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal Value As Parameter.CPortList)
                myPortList = Value
            End Set
        End Property
#End Region


    End Class
End Namespace
