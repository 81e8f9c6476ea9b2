' Holds a box count and its maximum for one kind of box as strings, both empty on a new instance,
' with Copy and Equals over the two values.
Imports System.Xml.Serialization

Namespace Box
  ''' <summary>
  ''' Box機能構成設定クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.Box")> _
  Public Class CBoxConfigurationSetting

#Region "ProtectedメンバーVariables"
    ''' <summary>
    ''' Counts are stored as text, so "05" and "5" are different values to Equals, and no numeric
    ''' range between the two fields is checked here.
    ''' </summary>
    Private myNumberOfBox As String = ""
    Private myMaxNumberOfBox As String = ""
#End Region

#Region "Propertyの定義"
    Public Property NumberOfBox() As String
      Get
        Return myNumberOfBox
      End Get
      Set(ByVal value As String)
        myNumberOfBox = value
      End Set
    End Property

    Public Property MaxNumberOfBox() As String
      Get
        Return myMaxNumberOfBox
      End Get
      Set(ByVal value As String)
        myMaxNumberOfBox = value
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
    Public Function Copy() As CBoxConfigurationSetting
      ' Strings are immutable, so copying the two properties gives a fully separate object.
      Dim retInfo As New CBoxConfigurationSetting
      With retInfo
        .NumberOfBox = Me.NumberOfBox
        .MaxNumberOfBox = Me.MaxNumberOfBox
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
      ' Case-sensitive string comparison of both counts; an objInfo of Nothing raises
      ' NullReferenceException.
      With objInfo
        If Not Me.NumberOfBox.Equals(.NumberOfBox) Then
          Return False
        End If
        If Not Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) Then
          Return False
        End If
      End With
      Return True
    End Function

  End Class
End Namespace
