' Holds the authenticate-and-print settings as four strings, which the XML serializer reads and
' writes under the type name AuthAndPrintSetting. The constructor sets each field from one of the
' constants declared at the top. Copy builds a fresh instance and overwrites all four fields, and
' Equals compares the same four fields in the same order using case-sensitive string equality.
' IsAuthAndPrintEnable is kept out of the XML and gives a Boolean view of the enable string. Its
' setter only ever writes the On or Off constant.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    '認証パラメータ
    <System.Xml.Serialization.XmlTypeAttribute(TypeName := "AuthAndPrintSetting")> _
    Public Class CAuthAndPrintSetting
        ' Authentication and Print Enable 有効設定
        ' 0 - Off(無効), 1 - On(有効)
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>
        ''' The IsAuthAndPrintEnable setter writes only these two spellings, but its getter accepts
        ''' On in any letter case.
        ''' </summary>
        Public Const FUNC_COMMON_OFF As String = "Off"

        ' Authentication and Print Public User Job 公開するジョブの種類
        ' 0 - Print(印刷), 0 - Print(保存文書印刷(一覧選択印刷)) 
        Public Const PUBLICUSERJOB_Print As String = "Print"
        Public Const PUBLICUSERJOB_Store As String = "Store"

        ' Authentication and Print Action 認証後のアクションタイプ
        ' 0 - All(全ての受信ジョブを実行, 1 - Single(第一条件に一致したジョブだけを実行
        Public Const AUTHANDPRINTACTION_All As String = "All"
        ''' <summary>
        ''' AuthAndPrintAction is meant to hold one of these two values, and the constructor picks
        ''' Single.
        ''' </summary>
        Public Const AUTHANDPRINTACTION_Single As String = "Single"

        ' Authentication Default Action
        ' 0 - PrintStart, 0 - PrintAndMainDisplay, 0 - MainDisplay
        Public Const AUTHDEFAULTACTION_PrintStart As String = "PrintStart"
        Public Const AUTHDEFAULTACTION_PrintAndMainDisplay As String = "PrintAndMainDisplay"
        ''' <summary>
        ''' The constructor sets AuthDefaultAction to MainDisplay, but nothing in this class checks
        ''' that a stored value is one of these three names.
        ''' </summary>
        Public Const AUTHDEFAULTACTION_MainDisplay As String = "MainDisplay"


        ''' <summary>
        ''' The backing fields are plain strings with no validation. The trailing comments name the
        ''' constant each one gets in the constructor, but a deserialized or hand-set value can be
        ''' any text, including Nothing.
        ''' </summary>
        Private myAuthAndPrintEnable As String 'FUNC_COMMON_OFF
        Private myPublicUserJob As String      'PUBLICUSERJOB_Print
        Private myAuthAndPrintAction As String 'AUTHANDPRINTACTION_Single
        Private myAuthDefaultAction As String  'AUTHDEFAULTACTION_MainDisplay



        ''' <summary>
        ''' This is the raw serialized string. Setting it directly skips the On/Off spelling that
        ''' the IsAuthAndPrintEnable setter would write.
        ''' </summary>
        Property AuthAndPrintEnable() As String
            Get
                Return myAuthAndPrintEnable
            End Get
            Set(ByVal value As String)
                myAuthAndPrintEnable = value
            End Set
        End Property
        Property PublicUserJob() As String
            Get
                Return myPublicUserJob
            End Get
            Set(ByVal value As String)
                myPublicUserJob = value
            End Set
        End Property
        Property AuthAndPrintAction() As String
            Get
                Return myAuthAndPrintAction
            End Get
            Set(ByVal value As String)
                myAuthAndPrintAction = value
            End Set
        End Property
        Property AuthDefaultAction() As String
            Get
                Return myAuthDefaultAction
            End Get
            Set(ByVal value As String)
                myAuthDefaultAction = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ' 関数名 : CAuthAndPrintSetting
        ' 機能   : コンストラクタ
        ' 引数   : (I) なし
        '          (O) なし
        ' 戻り値 : 戻り値なし
        '--------------------------------------------------------------------------------
        Sub New()
            'ディフォルト値設定
            myAuthAndPrintEnable = FUNC_COMMON_OFF
            ' The enable field above starts as Off, so a new instance reports IsAuthAndPrintEnable
            ' as False until something changes it.
            myPublicUserJob = PUBLICUSERJOB_Print
            myAuthAndPrintAction = AUTHANDPRINTACTION_Single
            myAuthDefaultAction = AUTHDEFAULTACTION_MainDisplay
        End Sub

        '--------------------------------------------------------------------------------
        ' 関数名 : Copy
        ' 機能   : オブジェクトのコピー
        ' 引数   : (I) Nothing - CAuthAndPrintSettingオブジェクト
        '        : (O) Nothing - なし
        ' 戻り値 : Nothing - CAuthAndPrintSettingオブジェクト
        '--------------------------------------------------------------------------------
        Function Copy() As CAuthAndPrintSetting
            ' The new instance starts with the constructor defaults, and every field is then
            ' overwritten below, so none of those defaults survive in the copy.
            Dim objInfo As New CAuthAndPrintSetting

            With objInfo
                .AuthAndPrintEnable = Me.AuthAndPrintEnable
                .PublicUserJob = Me.PublicUserJob
                .AuthAndPrintAction = Me.AuthAndPrintAction
                .AuthDefaultAction = Me.AuthDefaultAction
            End With

            Copy = objInfo

        End Function

        '--------------------------------------------------------------------------------
        ' 関数名 : Equals
        ' 機能   : オブジェクトの比較
        ' 引数   : (I) CAuthAndPrintSettingオブジェクト
        ' 戻り値 : (O) True-等しい
        '          (O) False-異なる
        '--------------------------------------------------------------------------------
        Function Equals(objInfo As CAuthAndPrintSetting) As Boolean
            ' String.Equals is ordinal and case-sensitive, so On and on count as different here
            ' even though IsAuthAndPrintEnable treats both as enabled. A Nothing field on this
            ' instance raises NullReferenceException, while a Nothing field on the other instance
            ' just gives False. Passing Nothing as objInfo also throws.
            With objInfo
                If Not Me.AuthAndPrintEnable.Equals(.AuthAndPrintEnable) Then Return False
                If Not Me.PublicUserJob.Equals(.PublicUserJob) Then Return False
                If Not Me.AuthAndPrintAction.Equals(.AuthAndPrintAction) Then Return False
                If Not Me.AuthDefaultAction.Equals(.AuthDefaultAction) Then Return False
            End With
            Return True
        End Function


        ''' <summary>
        ''' XmlIgnore keeps this out of the XML, so only the AuthAndPrintEnable string is serialized
        ''' and this Boolean is worked out from it on every read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAuthAndPrintEnable() As Boolean
            Get
                ' Nothing or an empty string counts as disabled, and the field is left unchanged.
                If myAuthAndPrintEnable Is Nothing OrElse myAuthAndPrintEnable.Length = 0 Then Return False
                ' Upper-casing both sides makes the test case-insensitive. On, ON and on all give
                ' True, while Off or any other text gives False.
                If (myAuthAndPrintEnable.ToUpper.Equals(FUNC_COMMON_ON.ToUpper)) Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the exact constants, so after a write through this
                ' property Equals sees On or Off rather than some other spelling.
                If value Then
                    myAuthAndPrintEnable = FUNC_COMMON_ON
                Else
                    myAuthAndPrintEnable = FUNC_COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
