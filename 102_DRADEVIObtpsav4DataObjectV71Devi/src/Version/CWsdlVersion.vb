' Holds a WSDL version as separate major and minor strings, both starting empty, with copy and
' compare.
Imports System.Xml.Serialization

Namespace Version
  ''' <summary>
  ''' WSDLバージョン情報を扱うクラス
  ''' </summary>
  <XmlType(Namespace:="DataObjectV71.Device.Version")> _
  Public Class CWsdlVersion

    ''' <summary>
    ''' メジャーバージョン
    ''' </summary>
    Public Property Major() As String

    ''' <summary>
    ''' マイナーバージョン
    ''' </summary>
    Public Property Minor() As String


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Major = ""
      Minor = ""
    End Sub

    ''' <summary>
    ''' クラスコピー
    ''' </summary>
    ''' <returns>自分をコピーしたオブジェクト</returns>
    Public Function Copy() As CWsdlVersion
      Dim objNewInf As CWsdlVersion

      objNewInf = New CWsdlVersion
      With objNewInf
        ' Strings are immutable, so assigning them shares nothing that either object could later
        ' change.
        .Major = Me.Major
        .Minor = Me.Minor
      End With

      Return objNewInf
    End Function

    ''' <summary>
    ''' クラス比較
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As CWsdlVersion) As Boolean
      Equals = False

      With objInfo
        ' Major and minor are compared as text, ordinal and case-sensitive, so "1" and "01"
        ' differ. A Nothing Major on this object makes the call throw, while Nothing on objInfo's
        ' side just gives False.
        If Me.Major.Equals(.Major) = False Then Return False
        If Me.Minor.Equals(.Minor) = False Then Return False
      End With

      Return True
    End Function

  End Class

End Namespace
