' Holds USB interface settings as three strings (enable, version and timeout), each starting as
' empty text. Copy and Equals cover the same three fields in the same order, so a new field must
' be added to both.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

  ''' <summary>
  ''' USB
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.InterfaceSetting")> _
  Public Class CUSB
    '''<summary>Enable</summary>
    Private myEnable As String
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal value As String)
        myEnable = value
      End Set
    End Property

    '''<summary>Version</summary>
    Private myVersion As String
    Public Property Version() As String
      Get
        Return Me.myVersion
      End Get
      Set(ByVal value As String)
        myVersion = value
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
      ' Empty defaults keep Equals from calling String.Equals on Nothing for a new instance.
      myEnable = ""
      myVersion = ""
      myTimeOut = ""
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CUSB
      Dim objCopy As New CUSB
      With objCopy
        .Enable = Me.Enable
        .Version = Me.Version
        .TimeOut = Me.TimeOut
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CUSB) As Boolean
      ' Ordinal, case-sensitive checks return False at the first mismatch; a Nothing objInfo
      ' throws NullReferenceException.
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.Version.Equals(.Version) = False Then Return False
        If Me.TimeOut.Equals(.TimeOut) = False Then Return False
      End With

      ' All three values matched.
      Return True
    End Function

  End Class

End Namespace
