' FTP server setting that holds only an enable flag as text, with a field-by-field Copy and Equals
' and a Boolean IsEnable view that XML serialization skips.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  ''' FTPD
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.Network")> _
  Public Class CFtpd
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

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      ' The default is the text "False", which IsEnable reads as False and which Equals can
      ' dereference.
      myEnable = "False"
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CFtpd
      Dim objCopy As New CFtpd
      With objCopy
        .Enable = Me.Enable
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CFtpd) As Boolean
      With objInfo
        ' objInfo must not be Nothing, because the With block dereferences it for the comparison.
        If Me.Enable.Equals(.Enable) = False Then Return False
      End With

      Return True
    End Function

    '''<summary>Booleanで返すEnableプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' Throws InvalidCastException if Enable was set to text that CBool cannot parse, such as
        ' "".
        Return CBool(myEnable)
      End Get
      Set(ByVal value As Boolean)
        myEnable = CStr(value)
      End Set
    End Property

  End Class

End Namespace
