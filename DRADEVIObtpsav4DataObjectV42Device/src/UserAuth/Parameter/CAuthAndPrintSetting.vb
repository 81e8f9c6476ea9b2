' Keeps the Auth-and-Print settings as four XML-serialized strings whose starting values are the
' constants Off, Print, Single and MainDisplay. Copy and Equals handle the raw strings field by
' field. IsAuthAndPrintEnable is an XML-ignored Boolean view over the same backing field as
' AuthAndPrintEnable, so both properties always reflect one stored value.
Option Explicit On
Option Strict On


Namespace UserAuth.Parameter
'------------------------------------------------------------------------------
' <summary>
' Auth And Print データオブジェクトクラス
' </summary>
'------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="AuthAndPrintSetting")> _
Public Class CAuthAndPrintSetting

    ''' <summary>ユーザ情報機能設定文字列</summary>
    Public Const FUNC_COMMON_ON As String = "On"
    ''' <summary>
    ''' The Boolean setter writes only On or Off. The Boolean getter accepts On in any letter case,
    ''' while the string property stores any text unchanged.
    ''' </summary>
    Public Const FUNC_COMMON_OFF As String = "Off"
    Public Const PUBLICUSERJOB_Print As String = "Print"
    Public Const PUBLICUSERJOB_Store As String = "Store"

    ''' <summary>AuthAndPrint設定文字列</summary>
    Public Const AUTHANDPRINTACTION_All As String = "All"
    Public Const AUTHANDPRINTACTION_Single As String = "Single"

    ''' <summary>AuthDefaultAction設定文字列</summary>
    Public Const AUTHDEFAULTACTION_PrintStart As String = "PrintStart"
    Public Const AUTHDEFAULTACTION_PrintAndMainDisplay As String = "PrintAndMainDisplay"
    Public Const AUTHDEFAULTACTION_MainDisplay As String = "MainDisplay"

    ''' <summary>
    ''' AuthAndPrint設定
    ''' </summary>
    Private myAuthAndPrintEnable As String = FUNC_COMMON_OFF
    ''' <summary>
    ''' This is the raw text that is serialized, with no validation, so "on" or "yes" is stored as
    ''' given. Only IsAuthAndPrintEnable interprets the value.
    ''' </summary>
    Public Property AuthAndPrintEnable() As String
        Get
            Return myAuthAndPrintEnable
        End Get
        Set(ByVal value As String)
            Me.myAuthAndPrintEnable = value
        End Set
    End Property

    ''' <summary>
    ''' PublicUser印刷ジョブ種別 印刷/格納
    ''' </summary>
    Private myPublicUserJob As String = PUBLICUSERJOB_Print
    Public Property PublicUserJob() As String
        Get
            Return myPublicUserJob
        End Get
        Set(ByVal value As String)
            Me.myPublicUserJob = value
        End Set
    End Property

    ''' <summary>
    ''' AuthAndPrint設定
    ''' </summary>
    Private myAuthAndPrintAction As String = AUTHANDPRINTACTION_Single
    Public Property AuthAndPrintAction() As String
        Get
            Return myAuthAndPrintAction
        End Get
        Set(ByVal value As String)
            Me.myAuthAndPrintAction = value
        End Set
    End Property

    ''' <summary>
    ''' AuthAndPrint設定
    ''' </summary>
    Private myAuthDefaultAction As String = AUTHDEFAULTACTION_MainDisplay
    Public Property AuthDefaultAction() As String
        Get
            Return myAuthDefaultAction
        End Get
        Set(ByVal value As String)
            Me.myAuthDefaultAction = value
        End Set
    End Property

    ''' <summary>
    ''' 新規オブジェクト生成
    ''' </summary>
    ''' <remarks>デフォルト値は機種依存</remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' オブジェクトのコピーメソッド
    ''' </summary>
    ''' <returns>コピーメソッド</returns>
    Public Function Copy() As CAuthAndPrintSetting
        Dim info As New CAuthAndPrintSetting
        With info
            ' Values are assigned through the public properties, so both objects share the same
            ' immutable string instances, and a later change to one never affects the other.
            .AuthAndPrintEnable = Me.AuthAndPrintEnable
            .PublicUserJob = Me.PublicUserJob
            .AuthAndPrintAction = Me.AuthAndPrintAction
            .AuthDefaultAction = Me.AuthDefaultAction
        End With
        Return info
    End Function

    ''' <summary>
    ''' オブジェクトの比較メソッド
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns>比較結果</returns>
    Public Function Equals(ByVal objInfo As CAuthAndPrintSetting) As Boolean
        ' Comparison is ordinal and case-sensitive on the raw text, so "on" and "On" are unequal
        ' even though IsAuthAndPrintEnable reads True for both. A Nothing objInfo, or a Nothing
        ' field in this object, raises NullReferenceException.
        With objInfo
            If Not (Me.AuthAndPrintEnable).Equals(.AuthAndPrintEnable) Then
                Return False
            End If
            If Not (Me.PublicUserJob).Equals(.PublicUserJob) Then
                Return False
            End If
            If Not (Me.AuthAndPrintAction).Equals(.AuthAndPrintAction) Then
                Return False
            End If
            If Not (Me.AuthDefaultAction).Equals(.AuthDefaultAction) Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' AuthAndPrint機能の利用判定（内部ステータス判定）
    ''' </summary>
    ''' <value>利用：true</value>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IsAuthAndPrintEnable() As Boolean
        Get
            ' Nothing or empty text reads as disabled before ToUpper, which would fail on Nothing.
            If (Me.myAuthAndPrintEnable Is Nothing OrElse Me.myAuthAndPrintEnable.Length = 0) Then
                Return False
            End If
            ' Both sides are upper-cased, so "on", "On" and "ON" read True, while "Off" and any
            ' other text read False.
            If (Me.myAuthAndPrintEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper)) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            ' The setter normalises to the canonical constants, so two objects set through this
            ' property compare equal in Equals.
            If (Value = True) Then
                Me.myAuthAndPrintEnable = FUNC_COMMON_ON
            Else
                Me.myAuthAndPrintEnable = FUNC_COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
