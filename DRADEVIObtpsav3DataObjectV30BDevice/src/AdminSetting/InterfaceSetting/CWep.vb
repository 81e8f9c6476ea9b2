' Holds WEP settings: an enable flag and a selected key number as strings, plus a CKeyList of
' keys. Copy duplicates the list through CKeyList.Copy, so the copy gets its own CKey objects.
' Equals compares the two strings and then delegates to CKeyList.Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

  ''' <summary>
  ''' WEP
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.InterfaceSetting")> _
  Public Class CWep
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

    '''<summary>Use Key No.</summary>
    Private myUseKey As String
    Public Property UseKey() As String
      Get
        Return myUseKey
      End Get
      Set(ByVal value As String)
        myUseKey = value
      End Set
    End Property

    '''<summary>Key List</summary>
    Private myKeyList As CKeyList
    Public Property KeyList() As CKeyList
      Get
        Return myKeyList
      End Get
      Set(ByVal value As CKeyList)
        myKeyList = value
      End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      myEnable = ""
      myUseKey = ""
      ' A fresh empty list lets Copy and Equals call into KeyList without a Nothing check; setting
      ' KeyList to Nothing later makes both throw.
      myKeyList = New CKeyList
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CWep
      Dim objCopy As New CWep
      With objCopy
        .Enable = Me.Enable
        .UseKey = Me.UseKey
        .KeyList = Me.KeyList.Copy
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean
      With objInfo
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.UseKey.Equals(.UseKey) = False Then Return False
        ' CKeyList.Equals returns False when the other side's list is Nothing, and it is
        ' order-sensitive.
        If Me.KeyList.Equals(.KeyList) = False Then Return False
      End With

      Return True
    End Function

  End Class


End Namespace
