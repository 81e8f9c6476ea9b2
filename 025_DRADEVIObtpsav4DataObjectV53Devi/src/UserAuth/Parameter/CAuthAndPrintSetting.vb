' Holds the authentication-printing settings as three strings serialized under the type name
' AuthAndPrintSetting: an on/off switch, how jobs from unregistered users are handled, and the
' default action. The public constants list the values the code itself writes or defaults to, but
' the string setters accept any text. IsAuthAndPrintEnable is excluded from XML and reads and
' writes the same backing field as AuthAndPrintEnable, so the two views always stay in step. Copy
' and Equals cover the three serialized fields.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 認証印刷のデータ保持のためのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="AuthAndPrintSetting")> _
    Public Class CAuthAndPrintSetting

        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Values for PublicUserJob; Print is the default.
        ''' </summary>
        Public Const PUBLICUSERJOB_Print As String = "Print"
        Public Const PUBLICUSERJOB_Store As String = "Store"

        ''' <summary>
        ''' No property in this class reads or writes these two values.
        ''' </summary>
        Public Const AUTHANDPRINTACTION_All As String = "All"
        Public Const AUTHANDPRINTACTION_Single As String = "Single"

        ''' <summary>
        ''' Values for AuthDefaultAction; MainDisplay is the default.
        ''' </summary>
        Public Const AUTHDEFAULTACTION_PrintStart As String = "PrintStart"
        Public Const AUTHDEFAULTACTION_PrintAndMainDisplay As String = "PrintAndMainDisplay"
        Public Const AUTHDEFAULTACTION_MainDisplay As String = "MainDisplay"

        ''' <summary>認証印刷機能</summary>
        Private myAuthAndPrintEnable As String = FUNC_COMMON_OFF
        Public Property AuthAndPrintEnable() As String
            Get
                Return myAuthAndPrintEnable
            End Get
            Set(ByVal value As String)
                myAuthAndPrintEnable = value
            End Set
        End Property

        ''' <summary>未登録ユーザジョブ</summary>
        Private myPublicUserJob As String = PUBLICUSERJOB_Print
        Public Property PublicUserJob() As String
            Get
                Return myPublicUserJob
            End Get
            Set(ByVal value As String)
                myPublicUserJob = value
            End Set
        End Property

        ''' <summary>動作</summary>
        Private myAuthDefaultAction As String = AUTHDEFAULTACTION_MainDisplay
        Public Property AuthDefaultAction() As String
            Get
                Return myAuthDefaultAction
            End Get
            Set(ByVal value As String)
                myAuthDefaultAction = value
            End Set
        End Property

#Region "Constructor & Methods"

        ''' <summary>
        ''' デフォルトパラメータ
        ''' </summary>
        ''' <remarks>デフォルトパラメータ</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' パラメータコピー処理
        ''' </summary>
        ''' <returns>コピーをしたオブジェクト</returns>
        ''' <remarks>データコピー用</remarks>
        Public Function Copy() As CAuthAndPrintSetting
            Dim info As New CAuthAndPrintSetting
            With info
                .AuthAndPrintEnable = Me.AuthAndPrintEnable
                .PublicUserJob = Me.PublicUserJob
                .AuthDefaultAction = Me.AuthDefaultAction
            End With
            Return info
        End Function

        ''' <summary>
        ''' パラメータ比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthAndPrintSetting) As Boolean
            ' The comparison is ordinal and case-sensitive, so "on" and "On" are unequal here even
            ' though IsAuthAndPrintEnable reports True for both. A Nothing argument throws.
            With objInfo
                If Not AuthAndPrintEnable.Equals(.AuthAndPrintEnable) Then Return False
                If Not PublicUserJob.Equals(.PublicUserJob) Then Return False
                If Not AuthDefaultAction.Equals(.AuthDefaultAction) Then Return False
            End With
            Return True
        End Function

#End Region

        ''' <summary>認証印刷機能ON時true</summary>
        <XmlIgnore()> _
        Public Property IsAuthAndPrintEnable() As Boolean
            Get
                ' Nothing or empty reads as off, and the field is left unchanged.
                If myAuthAndPrintEnable Is Nothing OrElse myAuthAndPrintEnable.Length = 0 Then Return False
                ' ToUpper makes the check case-insensitive: "on" or "ON" give True, while any
                ' other text, such as "Yes", gives False.
                If myAuthAndPrintEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) _
                Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writing normalizes the field to exactly "On" or "Off", whatever casing it held
                ' before.
                If value Then
                    myAuthAndPrintEnable = FUNC_COMMON_ON
                Else
                    myAuthAndPrintEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
