' LPR settings as XML-serializable data: an enable flag and a port number kept as text, plus a
' nested queue list. Copy and Equals go field by field, using the queue list's own Copy and
' Equals. Equals returns False at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  ''' LPR
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.Network")> _
  Public Class CLpr
    '''<summary>Enable</summary>
    Private myEnable As String
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property

    '''<summary>Port No.</summary>
    Private myPortNo As String
    Public Property PortNo() As String
      Get
        Return Me.myPortNo
      End Get
      Set(ByVal value As String)
        Me.myPortNo = value
      End Set
    End Property

    '''<summary>Queue List</summary>
    Private myQueueList As Parameter.CLprQueueList
    Public Property QueueList() As Parameter.CLprQueueList
      Get
        Return Me.myQueueList
      End Get
      Set(ByVal value As Parameter.CLprQueueList)
        Me.myQueueList = value
      End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      myEnable = "False"
      ' Empty text rather than Nothing, because Equals calls .Equals on PortNo directly.
      myPortNo = ""
      myQueueList = New Parameter.CLprQueueList
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CLpr
      Dim objCopy As New CLpr
      With objCopy
        .Enable = Me.Enable
        .PortNo = Me.PortNo
        ' The clone gets its queue list from QueueList.Copy rather than sharing the reference.
        .QueueList = Me.QueueList.Copy
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean
      With objInfo
        ' This class has no Boolean view of Enable, so callers work with the text directly.
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.PortNo.Equals(.PortNo) = False Then Return False
        If Me.QueueList.Equals(.QueueList) = False Then Return False
      End With

      Return True
    End Function

  End Class

End Namespace
