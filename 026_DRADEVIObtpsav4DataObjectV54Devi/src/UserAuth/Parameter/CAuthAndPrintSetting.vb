' Stores the print-before-authentication setting as four strings: an on/off flag, the public user
' job scope, the proxy print action and the default action button, each starting at one of the
' public constants declared here. The string properties are what XML serialization reads and
' writes under type AuthAndPrintSetting, while IsAuthAndPrintEnable is excluded from XML and only
' maps the flag to and from a Boolean. Copy and Equals treat the four strings as one value. No
' setter checks that its string matches a constant, so text read from XML is kept as it was
' written.
Namespace UserAuth.Parameter
    ''' <summary>
    '''  「プリント前の認証」情報を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(TypeName:="AuthAndPrintSetting")> _
    Public Class CAuthAndPrintSetting
        ''' <summary>「プリント前の認証」設定内容を表す変数</summary>
        Private myAuthAndPrintEnable As String = FUNC_COMMON_OFF
        ''' <summary>代理プリント又は代理スキャンの使用可否の公開範囲を表す変数</summary>
        Private myPublicUserJob As String = PUBLICUSERJOB_Print
        ''' <summary>特定の機能のみ代理プリントを表す変数</summary>
        Private myAuthAndPrintAction As String = AUTHANDPRINTACTION_Single
        ''' <summary>PIN番号認証前の基本ボタンを表す変数</summary>
        Private myAuthDefaultAction As String = AUTHDEFAULTACTION_MainDisplay
        ''' <summary>機能のON設定を表す定数</summary>
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>機能のOFF設定を表す定数</summary>
        Public Const FUNC_COMMON_OFF As String = "Off"
        ''' <summary>代理プリントである場合を表す定数</summary>
        Public Const PUBLICUSERJOB_Print As String = "Print"
        ''' <summary>代理スキャンである場合を表す定数</summary>
        Public Const PUBLICUSERJOB_Store As String = "Store"
        ''' <summary>すべての代理プリントである場合を表す定数</summary>
        Public Const AUTHANDPRINTACTION_All As String = "All"
        ''' <summary>特定の機能のみ代理プリントである場合を表す定数</summary>
        Public Const AUTHANDPRINTACTION_Single As String = "Single"
        ''' <summary>プリント認証直後の表示画面上の機能ボタンPrint Startである場合</summary>
        Public Const AUTHDEFAULTACTION_PrintStart As String = "PrintStart"
        ''' <summary>プリント認証直後の表示画面上の機能ボタンPrint &Main Displayである場合</summary>
        Public Const AUTHDEFAULTACTION_PrintAndMainDisplay As String = "PrintAndMainDisplay"
        ''' <summary>プリント認証直後の表示画面上の機能ボタンMain Displayである場合。</summary>
        Public Const AUTHDEFAULTACTION_MainDisplay As String = "MainDisplay"
        ''' <summary>
        ''' 「プリント前の認証」設定内容を表すプロパティ
        ''' </summary>
        ''' <value>「プリント前の認証」設定内容</value>
        ''' <returns>「プリント前の認証」設定内容</returns>
        ''' <remarks></remarks>
        Public Property AuthAndPrintEnable() As String
            Get
                Return Me.myAuthAndPrintEnable
            End Get
            Set(ByVal value As String)
                ' Any string is kept as is; only IsAuthAndPrintEnable interprets it, and it does
                ' so without regard to case.
                Me.myAuthAndPrintEnable = value
            End Set
        End Property
        ''' <summary>
        ''' 代理プリント又は代理スキャンの使用可否の公開範囲を表すプロパティ
        ''' </summary>
        ''' <value>代理プリント又は代理スキャンの使用可否の公開範囲</value>
        ''' <returns>代理プリント又は代理スキャンの使用可否の公開範囲</returns>
        ''' <remarks></remarks>
        Public Property PublicUserJob() As String
            Get
                Return Me.myPublicUserJob
            End Get
            Set(ByVal value As String)
                Me.myPublicUserJob = value
            End Set
        End Property
        ''' <summary>
        ''' 特定の機能のみ代理プリントを表すプロパティ
        ''' </summary>
        ''' <value>特定の機能のみ代理プリント</value>
        ''' <returns>特定の機能のみ代理プリント</returns>
        ''' <remarks></remarks>
        Public Property AuthAndPrintAction() As String
            Get
                Return Me.myAuthAndPrintAction
            End Get
            Set(ByVal value As String)
                Me.myAuthAndPrintAction = value
            End Set
        End Property
        ''' <summary>
        ''' PIN番号認証前の基本ボタンを表すプロパティ
        ''' </summary>
        ''' <value>PIN番号認証前の基本ボタン</value>
        ''' <returns>PIN番号認証前の基本ボタン</returns>
        ''' <remarks></remarks>
        Public Property AuthDefaultAction() As String
            Get
                Return Me.myAuthDefaultAction
            End Get
            Set(ByVal value As String)
                Me.myAuthDefaultAction = value
            End Set
        End Property

        ''' <summary>
        ''' クラスのコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスのコピーを作成　						
        ''' </summary>
        ''' <returns>複製したデータオブジェクト						</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthAndPrintSetting
            ' All four fields are strings, so setting them on a new instance produces a fully
            ' independent copy.
            Dim objRtn As New CAuthAndPrintSetting

            With objRtn
                .AuthAndPrintEnable = Me.AuthAndPrintEnable
                .PublicUserJob = Me.PublicUserJob
                .AuthAndPrintAction = Me.AuthAndPrintAction
                .AuthDefaultAction = Me.AuthDefaultAction
            End With

            Return objRtn
        End Function
        ''' <summary>
        ''' クラスの値が等しいかどうかを判定						
        ''' </summary>
        ''' <param name="objInfo">比較する情報						</param>
        ''' <returns>True:等しい　False:等しくない</returns>
        ''' <remarks>
        '''</remarks>
        Public Function Equals(ByVal objInfo As CAuthAndPrintSetting) _
                                    As Boolean
            With objInfo
                ' Plain ordinal comparison of the raw strings, so "on" and "On" are unequal here
                ' even though IsAuthAndPrintEnable reads True for both. objInfo and each string on
                ' this object must not be Nothing.
                If Me.AuthAndPrintEnable.Equals(.AuthAndPrintEnable) = False Then
                    Return False
                End If
                If Me.PublicUserJob.Equals(.PublicUserJob) = False Then
                    Return False
                End If
                If Me.AuthAndPrintAction.Equals(.AuthAndPrintAction) = False Then
                    Return False
                End If
                If Me.AuthDefaultAction.Equals(.AuthDefaultAction) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        '''「プリント前の認証」設定内容をONかどうかであり、
        '''使用可能ならtrueに設定しますそれ外の場合false
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsAuthAndPrintEnable() As Boolean
            Get
                ' A Nothing or empty flag reads as off, and the stored value is left as it is.
                If String.IsNullOrEmpty(Me.myAuthAndPrintEnable) Then Return False
                ' Both sides go through ToUpper, so the match ignores case: "ON", "on" and "On"
                ' give True, and "Off" or any other text gives False.
                If Me.myAuthAndPrintEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the canonical constants are written, so a flag set here always has the same
                ' spelling as the defaults when Equals compares it.
                If value = True Then
                    Me.myAuthAndPrintEnable = FUNC_COMMON_ON
                Else
                    Me.myAuthAndPrintEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
