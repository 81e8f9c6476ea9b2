' Pairs a CSystemBoxConfiguration with a CBoxConfiguration and creates both at construction, so
' neither starts as Nothing. Copy and Equals delegate to each part's own Copy and Equals, so the
' pair is copied and compared as a whole.
Imports System.Xml.Serialization

Namespace Box
  ''' <summary>
  ''' Box機能構成情報クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.Box")> _
  Public Class CBoxConfigurationInfo

#Region "ProtectedメンバーVariables"
    ''' <summary>
    ''' Created eagerly, so callers can read nested values without first checking for Nothing.
    ''' </summary>
    Private mySystemBoxConfiguration As New CSystemBoxConfiguration
    Private myBoxConfiguration As New CBoxConfiguration
#End Region

#Region "Propertyの定義"
    Public Property SystemBoxConfiguration() As CSystemBoxConfiguration
      Get
        Return mySystemBoxConfiguration
      End Get
      Set(ByVal value As CSystemBoxConfiguration)
        mySystemBoxConfiguration = value
      End Set
    End Property

    Public Property BoxConfiguration() As CBoxConfiguration
      Get
        Return myBoxConfiguration
      End Get
      Set(ByVal value As CBoxConfiguration)
        myBoxConfiguration = value
      End Set
    End Property
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' 値のコピーを返す
    ''' </summary>
    ''' <returns>クラスのコピー</returns>
    Public Function Copy() As CBoxConfigurationInfo
      Dim retInfo As New CBoxConfigurationInfo
      With retInfo
        ' Both parts pass through their own Copy; CBoxConfiguration.Copy in turn copies its relay,
        ' user and bulletin-board settings.
        .SystemBoxConfiguration = Me.SystemBoxConfiguration.Copy
        .BoxConfiguration = Me.BoxConfiguration.Copy
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CBoxConfigurationInfo) As Boolean
      ' Both parts must compare equal; an objInfo of Nothing raises NullReferenceException when
      ' its members are read.
      With objInfo
        If Not Me.SystemBoxConfiguration.Equals(.SystemBoxConfiguration) Then
          Return False
        End If
        If Not Me.BoxConfiguration.Equals(.BoxConfiguration) Then
          Return False
        End If
      End With
      Return True
    End Function

  End Class
End Namespace
