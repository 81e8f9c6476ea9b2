' HTTP settings as XML-serializable data: an enable flag kept as text and a nested port list. Copy
' takes the list from PortList.Copy. Equals checks Enable before the list and returns False at the
' first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  ''' HTTP
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.Network")> _
  Public Class CHttp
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


    '''<summary>Port List</summary>
    Private myPortList As Parameter.CPortList
    Public Property PortList() As Parameter.CPortList
      Get
        Return Me.myPortList
      End Get
      Set(ByVal value As Parameter.CPortList)
        Me.myPortList = value
      End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      ' Both fields start out non-Nothing, because Copy and Equals call members on them without
      ' any check.
      myEnable = "False"
      myPortList = New Parameter.CPortList
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CHttp
      Dim objCopy As New CHttp
      With objCopy
        .Enable = Me.Enable
        .PortList = Me.PortList.Copy
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then Return False
        ' Whether two lists holding the same ports in a different order match is decided by
        ' CPortList.Equals.
        If Me.PortList.Equals(.PortList) = False Then Return False
      End With

      Return True
    End Function

  End Class

End Namespace
