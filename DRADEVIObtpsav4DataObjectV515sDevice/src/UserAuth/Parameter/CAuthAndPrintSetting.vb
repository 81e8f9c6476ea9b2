' Holds the four authenticate-and-print settings as raw strings that XmlSerializer reads and
' writes under the XML type name AuthAndPrintSetting. The constructor fills each field from the
' public constants. Copy and Equals both work field by field over the four string properties.
' IsAuthAndPrintEnable is a Boolean view of AuthAndPrintEnable and is excluded from XML, so only
' the string form is stored.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

  <System.Xml.Serialization.XmlTypeAttribute( _
    TypeName:="AuthAndPrintSetting" _
    )> _
  Public Class CAuthAndPrintSetting

#Region "Declaration"
    Public Const FUNC_COMMON_ON As String = "On"

    Public Const FUNC_COMMON_OFF As String = "Off"

    Public Const PUBLICUSERJOB_Print As String = "Print"

    Public Const PUBLICUSERJOB_Store As String = "Store"

    Public Const AUTHANDPRINTACTION_All As String = "All"

    Public Const AUTHANDPRINTACTION_Single As String = "Single"

    Public Const AUTHDEFAULTACTION_PrintStart As String = "PrintStart"

    Public Const AUTHDEFAULTACTION_PrintAndMainDisplay As String = "PrintAndMainDisplay"

    Public Const AUTHDEFAULTACTION_MainDisplay As String = "MainDisplay"

    ' RawAttribute

    '   AuthAndPrintEnable
    '   ライトプリントメニューの有無
    '   On  : ライトプリントメニューあり
    '   Off : ライトプリントメニューなし
    Private myAuthAndPrintEnable As String

    '   PublicUserJob
    '   ライトプリント時の処理
    '   Print : 印刷する
    '   Store : 登録する
    Private myPublicUserJob As String

    '   AuthAndPrintAction
    '   ライトプリント時の選択ジョブ
    '   All    : 全てのジョブを実行する
    '   Single : 一つ選択してジョブを実行する
    Private myAuthAndPrintAction As String

    '   AuthDefaultAction
    '   実行後の動作
    '   PrintStart        : ジョブを開始してスリープキーを押下する
    '   PrintAndMainDisplay : ジョブを開始してメイン画面へ戻る
    '   MainDisplay       : メイン画面へ戻る
    Private myAuthDefaultAction As String


#End Region

#Region "Property"
    ''' <summary>
    ''' Raw text as stored in XML. The setter accepts any string, including Nothing or values
    ''' outside the constants, and IsAuthAndPrintEnable reads every such value as disabled.
    ''' </summary>
    Public Property AuthAndPrintEnable() As String
      Get
        Return myAuthAndPrintEnable
      End Get
      Set(ByVal Value As String)
        myAuthAndPrintEnable = Value
      End Set
    End Property

    Public Property PublicUserJob() As String
      Get
        Return myPublicUserJob
      End Get
      Set(ByVal Value As String)
        myPublicUserJob = Value
      End Set
    End Property

    Public Property AuthAndPrintAction() As String
      Get
        Return myAuthAndPrintAction
      End Get
      Set(ByVal Value As String)
        myAuthAndPrintAction = Value
      End Set
    End Property

    Public Property AuthDefaultAction() As String
      Get
        Return myAuthDefaultAction
      End Get
      Set(ByVal Value As String)
        myAuthDefaultAction = Value
      End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor, and XML elements that are missing keep
    ''' these defaults. The defaults are: the menu off, Print as the public user job, Single as the
    ''' action and MainDisplay after execution.
    ''' </summary>
    Public Sub New()
      myAuthAndPrintEnable = FUNC_COMMON_OFF
      myPublicUserJob = PUBLICUSERJOB_Print
      myAuthAndPrintAction = AUTHANDPRINTACTION_Single
      myAuthDefaultAction = AUTHDEFAULTACTION_MainDisplay
    End Sub

    ''' <summary>
    ''' Builds a new instance and assigns each string property through its setter. Strings cannot be
    ''' changed in place, so the copy shares no mutable state with the source.
    ''' </summary>
    Public Function Copy() As CAuthAndPrintSetting
      Dim node As CAuthAndPrintSetting = New CAuthAndPrintSetting()
      With node
        .AuthAndPrintEnable = Me.AuthAndPrintEnable
        .PublicUserJob = Me.PublicUserJob
        .AuthAndPrintAction = Me.AuthAndPrintAction
        .AuthDefaultAction = Me.AuthDefaultAction
      End With
      Return node
    End Function

    ''' <summary>
    ''' Compares the four strings with case-sensitive String.Equals and stops at the first
    ''' difference, so "on" and "On" compare unequal here although both read as enabled through
    ''' IsAuthAndPrintEnable. objInfo and this object's own fields must not be Nothing, because
    ''' their members are called directly.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAuthAndPrintSetting) As Boolean
      With objInfo
        If Not Me.AuthAndPrintEnable.Equals(.AuthAndPrintEnable) Then Return False
        If Not Me.PublicUserJob.Equals(.PublicUserJob) Then Return False
        If Not Me.AuthAndPrintAction.Equals(.AuthAndPrintAction) Then Return False
        If Not Me.AuthDefaultAction.Equals(.AuthDefaultAction) Then Return False
      End With

      Return True

    End Function
#End Region

#Region "AdditionalProperty"
    ''' <summary>
    ''' XmlIgnore keeps this derived Boolean out of serialization, so only the AuthAndPrintEnable
    ''' string is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAuthAndPrintEnable() As Boolean
      Get
        ' Nothing and the empty string are treated as disabled before ToUpper runs, because
        ' calling ToUpper on Nothing would throw.
        If myAuthAndPrintEnable Is Nothing Then Return False
        If myAuthAndPrintEnable.Length = 0 Then Return False
        ' The match ignores case: "ON", "On" and "on" give True, while "Off" or any other text
        ' gives False.
        If myAuthAndPrintEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal Value As Boolean)
        ' Writing always stores the exact constant "On" or "Off", so a value such as "ON" loaded
        ' from XML becomes "On" once this setter runs.
        If Value = True Then
          myAuthAndPrintEnable = FUNC_COMMON_ON
        Else
          myAuthAndPrintEnable = FUNC_COMMON_OFF
        End If
      End Set
    End Property
#End Region

  End Class

End Namespace
