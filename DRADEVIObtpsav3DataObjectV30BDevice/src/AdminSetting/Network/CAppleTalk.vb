' AppleTalk settings as XML-serializable data: an enable flag kept as text, a printer name and a
' nested zone object. The constructor fills every field, so Copy and Equals never start from
' Nothing. Copy rebuilds the object field by field, and Equals stops at the first mismatch.
' IsEnable is a Boolean view over the same text, and the serializer skips it.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  ''' AppleTalk
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.Network")> _
  Public Class CAppleTalk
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

    '''<summary>Printer Name</summary>
    Private myPrinterName As String
    Public Property PrinterName() As String
      Get
        Return Me.myPrinterName
      End Get
      Set(ByVal value As String)
        Me.myPrinterName = value
      End Set
    End Property

    '''<summary>Zone</summary>
    Private myZone As Parameter.CZone
    Public Property Zone() As Parameter.CZone
      Get
        Return Me.myZone
      End Get
      Set(ByVal value As Parameter.CZone)
        Me.myZone = value
      End Set
    End Property

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      myEnable = "False"
      myPrinterName = ""
      myZone = New Parameter.CZone
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CAppleTalk
      Dim objCopy As New CAppleTalk
      With objCopy
        .Enable = Me.Enable
        .PrinterName = Me.PrinterName
        ' The clone takes its zone from Zone.Copy instead of sharing this instance's reference.
        .Zone = Me.Zone.Copy
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean
      With objInfo
        ' This is an ordinal, case-sensitive comparison, so "True" and "true" differ here even
        ' though IsEnable reads both as True.
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.PrinterName.Equals(.PrinterName) = False Then Return False
        If Me.Zone.Equals(.Zone) = False Then Return False
      End With

      Return True
    End Function

    '''<summary>Booleanで返すEnableプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' CBool accepts "True"/"False" in any case or numeric text; any other text, including "",
        ' throws InvalidCastException.
        Return CBool(myEnable)
      End Get
      Set(ByVal value As Boolean)
        myEnable = CStr(value)
      End Set
    End Property


  End Class

End Namespace
