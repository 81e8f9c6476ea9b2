' Holds one language's middle-server settings: a language string, a CMiddleServerList of entries
' and a CScreenInf of screen-display settings, each exposed as a read/write property for
' XmlSerializer under the DataObjectV53.Device.UserAuth namespace. Copy builds a new instance
' whose list and screen settings come from their own Copy methods rather than being shared with
' the source. Equals compares the same three parts in order and stops at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace UserAuth

  ''' <summary>中通インフォクラス</summary>
  <XmlType(Namespace:="DataObjectV53.Device.UserAuth")> _
  Public Class CMiddleServerInf

#Region "<<メンバー定義>>"
    ''' <summary>言語</summary>
    Private myLanguage As String = ""
    ''' <summary>中通一覧情報</summary>
    Private myMiddleServerList As New CMiddleServerList
    ''' <summary>言語表示設定</summary>
    Private myScreenInf As New CScreenInf

#End Region

#Region "<<プロパティ定義>>"
    ''' <summary>[ACCESS]言語</summary>
    ''' <value>言語</value>
    ''' <returns>言語</returns>
    Public Property Language() As String
      Get
        Return myLanguage
      End Get
      Set(ByVal Value As String)
        myLanguage = Value
      End Set
    End Property

    ''' <summary>[ACCESS]中通一覧情報</summary>
    ''' <value>中通一覧情報</value>
    ''' <returns>中通一覧情報</returns>
    Public Property MiddleServerList() As CMiddleServerList
      Get
        Return myMiddleServerList
      End Get
      Set(ByVal Value As CMiddleServerList)
        myMiddleServerList = Value
      End Set
    End Property

    ''' <summary>[ACCESS]言語表示設定</summary>
    ''' <value>言語表示設定</value>
    ''' <returns>言語表示設定</returns>
    Public Property ScreenInf() As CScreenInf
      Get
        Return myScreenInf
      End Get
      Set(ByVal Value As CScreenInf)
        myScreenInf = Value
      End Set
    End Property
#End Region

#Region "<<メソッド定義>>"
    ''' <summary>
    ''' 中通インフォクラスのディープコピー
    ''' </summary>
    Public Function Copy() As CMiddleServerInf
      Dim objResult As New CMiddleServerInf

      With objResult
        .Language = Language
        .MiddleServerList = MiddleServerList.Copy
        .ScreenInf = ScreenInf.Copy
      End With

      Return objResult
    End Function

    ''' <summary>CMiddleServerInfクラスの比較</summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>true:一致, false:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
      ' objInfo must not be Nothing, and this instance's Language must not be Nothing either:
      ' reading .Language from a Nothing argument, or calling Equals on a Nothing Language, raises
      ' NullReferenceException. Language is compared with String.Equals, which is ordinal and
      ' case-sensitive, so "ja" and "JA" differ.
      With objInfo
        If Not (Language.Equals(.Language)) Then
          Return False
        ElseIf Not (MiddleServerList.Equals(.MiddleServerList)) Then
          Return False
        ElseIf Not (ScreenInf.Equals(.ScreenInf)) Then
          Return False
        End If
      End With
      Return True
    End Function
#End Region
  End Class
End Namespace
