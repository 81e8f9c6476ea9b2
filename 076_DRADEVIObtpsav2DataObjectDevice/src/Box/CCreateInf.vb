' Records who created a box and when, as a user name, a creator name and a CCommonTime value,
' serialized in the Box XML namespace. Copy and Equals treat the two names as strings and hand the
' time to CCommonTime's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace Box
  ''' <summary>
  ''' 作成情報クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.Box")> _
  Public Class CCreateInf

#Region "ProtectedメンバーVariables"
    Private myUserName As String = ""
    Private myCreatorName As String = ""
    ''' <summary>
    ''' The time object exists from construction, so Copy and Equals can call its methods on a new
    ''' instance without checking for Nothing.
    ''' </summary>
    Private myTime As New CCommonTime
#End Region

#Region "Propertyの定義"
    ''' <summary>ユーザー名</summary>
    Public Property UserName() As String
      Get
        Return myUserName
      End Get
      Set(ByVal value As String)
        myUserName = value
      End Set
    End Property

    ''' <summary>作成者名</summary>
    Public Property CreatorName() As String
      Get
        Return myCreatorName
      End Get
      Set(ByVal value As String)
        myCreatorName = value
      End Set
    End Property

    ''' <summary>作成日時</summary>
    Public Property Time() As CCommonTime
      Get
        Return myTime
      End Get
      Set(ByVal value As CCommonTime)
        myTime = value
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
    Public Function Copy() As CCreateInf
      Dim retInfo As New CCreateInf
      With retInfo
        .UserName = Me.UserName
        .CreatorName = Me.CreatorName
        ' The time goes through its Copy instead of having its reference shared.
        .Time = Me.Time.Copy
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CCreateInf) As Boolean
      ' Names are compared case-sensitively, then the time; Nothing for objInfo raises
      ' NullReferenceException.
      With objInfo
        If Not Me.UserName.Equals(.UserName) Then
          Return False
        End If
        If Not Me.CreatorName.Equals(.CreatorName) Then
          Return False
        End If
        If Not Me.Time.Equals(.Time) Then
          Return False
        End If
      End With
      Return True
    End Function

  End Class
End Namespace
