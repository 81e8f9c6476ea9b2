' Holds the Parallel interface's enable flag, mode, product ID and timeout as strings that the
' constructor sets to empty text, so a new instance can be compared at once. Copy copies all four
' values into a fresh instance, and Equals checks them in the same order, leaving at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

  ''' <summary>
  ''' Parallel
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.InterfaceSetting")> _
  Public Class CParallel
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

    '''<summary>Mode</summary>
    Private myMode As String
    Public Property Mode() As String
      Get
        Return Me.myMode
      End Get
      Set(ByVal value As String)
        Me.myMode = value
      End Set
    End Property

    '''<summary>Product ID</summary>
    Private myProductID As String
    Public Property ProductID() As String
      Get
        Return Me.myProductID
      End Get
      Set(ByVal value As String)
        Me.myProductID = value
      End Set
    End Property

    '''<summary>Timeout</summary>
    Private myTimeOut As String
    Public Property TimeOut() As String
      Get
        Return myTimeOut
      End Get
      Set(ByVal value As String)
        myTimeOut = value
      End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      ' These empty defaults matter because Equals calls String.Equals on this side's values,
      ' which would fail on Nothing.
      myEnable = ""
      myMode = ""
      myProductID = ""
      myTimeOut = ""
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CParallel
      ' String references can be shared because strings are immutable.
      Dim objCopy As New CParallel
      With objCopy
        .Enable = Me.Enable
        .Mode = Me.Mode
        .ProductID = Me.ProductID
        .TimeOut = Me.TimeOut
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
      ' String.Equals is ordinal and case-sensitive; a Nothing objInfo raises
      ' NullReferenceException on the first test.
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.Mode.Equals(.Mode) = False Then Return False
        If Me.ProductID.Equals(.ProductID) = False Then Return False
        If Me.TimeOut.Equals(.TimeOut) = False Then Return False
      End With

      Return True
    End Function

  End Class

End Namespace
