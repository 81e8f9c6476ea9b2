' Bonjour settings as XML-serializable data: an enable flag kept as text, and a name. Copy and
' Equals work field by field over the two strings. IsEnable converts the text to and from Boolean
' and is not serialized.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  ''' Bonjour
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.Network")> _
  Public Class CBonjour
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

    '''<summary>Bonjour Name</summary>
    Private myBonjourName As String
    Public Property BonjourName() As String
      Get
        Return Me.myBonjourName
      End Get
      Set(ByVal value As String)
        Me.myBonjourName = value
      End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      ' The default is text rather than Nothing, so CBool reads it as False and Equals never meets
      ' Nothing on a fresh instance.
      myEnable = "False"
      myBonjourName = ""
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CBonjour
      Dim objCopy As New CBonjour
      With objCopy
        .Enable = Me.Enable
        .BonjourName = Me.BonjourName
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CBonjour) As Boolean
      With objInfo
        ' This typed overload is chosen only through overload resolution; a call whose argument is
        ' typed as Object goes to Object.Equals instead.
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.BonjourName.Equals(.BonjourName) = False Then Return False
      End With

      Return True
    End Function

    '''<summary>Booleanで返すEnableプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        Return CBool(myEnable)
      End Get
      Set(ByVal value As Boolean)
        ' Setting IsEnable stores "True" or "False", so a value such as "1", which reads as True,
        ' becomes "True" once written back.
        myEnable = CStr(value)
      End Set
    End Property
  End Class

End Namespace
