' Describes the LPR protocol settings: an enable flag kept as text that defaults to "False", a
' port number kept as text that defaults to "", and a nested queue-name list. Copy assigns the two
' strings and takes the queue list from its own Copy. The typed Equals compares enable, port and
' queue list in that order and returns False at the first mismatch. This class offers no Boolean
' view of the enable flag.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' [LPR]プロトコール情報
    ''' </summary>
    ''' <remarks>[LPR]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CLpr

#Region "Define"
        ''' <summary>キュー名リスト設定</summary>
        Private myQueueList As Parameter.CLprQueueList
#End Region

#Region "Method"
        Public Function Copy() As CLpr
            Dim newObj As New CLpr
            With newObj
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                ' The queue list is duplicated through its own Copy, so queue edits on the copy go
                ' to a different list object.
                .QueueList = Me.QueueList.Copy()
            End With
            Copy = newObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                ' The port is compared as text, so "515" and " 515" differ.
                If Not PortNo.Equals(.PortNo) Then Return False
                ' Queue matching is left to the list type's Equals.
                If Not QueueList.Equals(.QueueList) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Constructor"
        Public Sub New()
            ' Creates the queue list so that a new instance never hands Copy or Equals a Nothing
            ' list.
            myQueueList = New Parameter.CLprQueueList
        End Sub
#End Region

#Region "Property"
        ''' <summary>[LPR]有効状態を設定</summary>
        Private myEnable As String = "False"
        ''' <summary>[LPR]ポート番号を設定</summary>
        Private myPortNo As String = ""

        ''' <summary>
        ''' [LPR]有効状態を設定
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

        ''' <summary>[LPR]ポート番号を設定</summary>
        ''' <value>ポート番号</value>
        ''' <returns>ポート番号</returns>
        Public Property PortNo() As String
            Get
                ' Kept as text with no numeric or range validation.
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>キュー名リスト設定</summary>
        ''' <value>キュー名リスト</value>
        ''' <returns>キュー名リスト</returns>
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal Value As Parameter.CLprQueueList)
                myQueueList = Value
            End Set
        End Property
#End Region


    End Class
End Namespace
