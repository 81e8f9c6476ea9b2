' Groups three version records for a MIB check: the version itself, an implementation version and
' a list of supported versions. It gives them whole-object copy and compare. The constructor fills
' all three properties, and Copy and Equals call into each one without a Nothing check, so none
' may be left Nothing. The XmlType attribute places the serialized type in the
' DataObjectV71.Device.Version namespace.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports System.Xml.Serialization

Namespace Version
  <XmlType(Namespace:="DataObjectV71.Device.Version")> _
  Public Class CMibVersionInf

    ''' <summary>
    ''' MIB検査用バージョン
    ''' </summary>
    Public Property Version() As CCommonVersion

    ''' <summary>
    ''' 実施バージョン
    ''' </summary>
    Public Property ImplementVersion() As CCommonImplementVersion

    ''' <summary>
    ''' サポート対象バージョン
    ''' </summary>
    Public Property SupportVersion() As CCommonSupportVersionList

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Version = New CCommonVersion
      ImplementVersion = New CCommonImplementVersion
      SupportVersion = New CCommonSupportVersionList
    End Sub

    ''' <summary>
    ''' クラスコピー
    ''' </summary>
    ''' <returns>自分をコピーしたオブジェクト</returns>
    Public Function Copy() As CMibVersionInf
      Dim objNewInf As CMibVersionInf

      objNewInf = New CMibVersionInf
      With objNewInf
        .Version = Version.Copy
        .ImplementVersion = ImplementVersion.Copy
        .SupportVersion = SupportVersion.Copy
      End With

      Return objNewInf
    End Function

    ''' <summary>
    ''' クラス比較
    ''' </summary>
    ''' <param name="objInfo">比較対象のオブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
      Equals = False

      With objInfo
        ' Fields are compared in declaration order, and the first mismatch returns False. objInfo
        ' must not be Nothing.
        If Me.Version.Equals(.Version) = False Then Return False
        If Me.ImplementVersion.Equals(.ImplementVersion) = False Then Return False
        If Me.SupportVersion.Equals(.SupportVersion) = False Then Return False
      End With

      Return True
    End Function

  End Class

End Namespace
