' Records whether WSDL is supported, as an Enable text flag, together with its major and minor
' version, and provides copy and compare.
Imports System.Xml.Serialization

Namespace Version
  <XmlType(Namespace:="DataObjectV71.Device.Version")> _
  Public Class CWsdl

    ''' <summary>
    ''' WSDLのサポート状況 "Off":未サポート "On":サポート
    ''' </summary>
    Public Property Enable() As String

    ''' <summary>
    ''' WSDLのバージョン
    ''' </summary>
    Public Property Version() As CWsdlVersion

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
      MyBase.New()
      ' Enable starts as an empty string rather than "Off". Version starts as a fresh object so
      ' that Copy and Equals can call into it.
      Enable = ""
      Version = New CWsdlVersion
    End Sub

    ''' <summary>
    ''' クラスコピー
    ''' </summary>
    ''' <returns>自分をコピーしたオブジェクト</returns>
    Public Function Copy() As CWsdl
      Dim objNewInf As CWsdl

      objNewInf = New CWsdl
      With objNewInf
        .Enable = Me.Enable
        .Version = Me.Version.Copy
      End With

      Return objNewInf
    End Function

    ''' <summary>
    ''' クラス比較
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As CWsdl) As Boolean
      Equals = False

      With objInfo
        ' Enable is checked first with an ordinal, case-sensitive text match, and then the
        ' versions are compared. objInfo must not be Nothing.
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.Version.Equals(.Version) = False Then Return False
      End With

      Return True
    End Function

  End Class
End Namespace
