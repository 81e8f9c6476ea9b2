' Holds one user or group's settings, serialized as the Track element. It covers the ID, type,
' name, memo and password fields, box values, and nested objects for color send, box-number limit,
' function limit and the copy and scan custom patterns. Copy and Equals walk every field and use
' the nested objects' own Copy and Equals, so none of the nested objects may be Nothing. Several
' values are kept as text and read through helpers. IsAccountStop turns "On"/"Off" into a Boolean,
' DispTrackID zero-pads a numeric ID to four characters, and GetFunctionLimitTriStatus folds four
' function-limit strings into one of three states.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>ユーザー・グループ第3階層の「Setting」に定義される項目を実装したオブジェクト</summary>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="Track")> _
    Public Class CTrackSetting

#Region "メンバー変数の宣言"

        ''' <summary>
        ''' The ID is kept as text, and DispTrackID shows it padded.
        ''' </summary>
        Private myTrackID As String
        ''' <summary>
        ''' The constructor sets "Private" and SetDefault sets "", so a new object and a reset one
        ''' differ in this field.
        ''' </summary>
        Private myTrackType As String
        Private myTrackName As String
        Private myTrackInfo As String
        ''' <summary>
        ''' Kept as text, and the constructor sets "True".
        ''' </summary>
        Private myEnableTrackPassword As String
        Private myTrackPassword As String
        Private myColorSend As CTrackColorSend
        Private myBoxNumberLimit As CTrackBoxLimit
        ''' <summary>
        ''' Holds FUNC_ON or FUNC_OFF as text, and IsAccountStop reads it without regard to case.
        ''' </summary>
        Private myAccountStop As String
        ''' <summary>
        ''' Box count as text, "0" after construction or SetDefault.
        ''' </summary>
        Private myNumberOfBox As String
        Private myFunctionLimit As CFunctionLimit
        ''' <summary>
        ''' One of the BoxOperation_ constants, starting as BoxOperation_Public.
        ''' </summary>
        Private myBoxOperation As String
        Private myCopyCustomPattern As CAuthCustomPattern
        Private myScanCustomPattern As CAuthCustomPattern

#End Region

#Region "定数の宣言"
        ''' <summary>
        ''' Width to which DispTrackID left-pads numeric IDs.
        ''' </summary>
        Public Const LENGTH_NUMBER As Integer = 4

        ''' <summary>
        ''' The "On"/"Off" pair used by AccountStop. GetFunctionLimitTriStatus also tests the
        ''' function limits against FUNC_OFF.
        ''' </summary>
        Public Const FUNC_ON As String = "On"
        Public Const FUNC_OFF As String = "Off"

        ''' <summary>入力環境低減対応分</summary>
        ''' <remarks>ゲストも含むボックスの操作可：Public／チェック解除：Delete</remarks>
        Public Const BoxOperation_Public As String = "Public"
        Public Const BoxOperation_Delete As String = "Delete"

#End Region

#Region "プロパティの定義"

        ''' <summary>ユーザー・グループ識別子のID</summary>
        Public Property TrackID() As String
            Get
                Return myTrackID
            End Get
            Set(ByVal Value As String)
                myTrackID = Value
            End Set
        End Property

        ''' <summary>ID'がパスワード、アカウントCSV等の外部ソースに存在するかを管理するフラグ</summary>
        Public Property TrackType() As String
            Get
                Return myTrackType
            End Get
            Set(ByVal Value As String)
                myTrackType = Value
            End Set
        End Property

        ''' <summary>ユーザ・グループ名</summary>
        Public Property TrackName() As String
            Get
                Return myTrackName
            End Get
            Set(ByVal Value As String)
                myTrackName = Value
            End Set
        End Property

        ''' <summary>利用者・グループメモ</summary>
        Public Property TrackInfo() As String
            Get
                Return myTrackInfo
            End Get
            Set(ByVal Value As String)
                myTrackInfo = Value
            End Set
        End Property

        ''' <summary>本体操作パネルでのログイン利用者のパスワード利用可否</summary>
        Public Property EnableTrackPassword() As String
            Get
                Return myEnableTrackPassword
            End Get
            Set(ByVal Value As String)
                myEnableTrackPassword = Value
            End Set
        End Property

        ''' <summary>パスワード</summary>
        Public Property TrackPassword() As String
            Get
                Return myTrackPassword
            End Get
            Set(ByVal Value As String)
                myTrackPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' The constructor creates this object, and Copy, Equals and SetDefault call into it, so it
        ''' must not be set to Nothing.
        ''' </summary>
        Public Property ColorSend() As CTrackColorSend
            Get
                Return myColorSend
            End Get
            Set(ByVal Value As CTrackColorSend)
                myColorSend = Value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as ColorSend: Copy, Equals and SetDefault call into it, so it must not be
        ''' Nothing.
        ''' </summary>
        Public Property BoxNumberLimit() As CTrackBoxLimit
            Get
                Return myBoxNumberLimit
            End Get
            Set(ByVal Value As CTrackBoxLimit)
                myBoxNumberLimit = Value
            End Set
        End Property

        ''' <summary>課金ユーザー数フラグ</summary>
        Public Property AccountStop() As String
            Get
                Return myAccountStop
            End Get
            Set(ByVal Value As String)
                myAccountStop = Value
            End Set
        End Property

        ''' <summary>ボックス作成許可数</summary>
        Public Property NumberOfBox() As String
            Get
                Return myNumberOfBox
            End Get
            Set(ByVal Value As String)
                myNumberOfBox = Value
            End Set
        End Property

        ''' <summary>
        ''' Source of the four Enable…2 strings read by GetFunctionLimitTriStatus. Copy, Equals and
        ''' SetDefault also call into it, so it must not be Nothing.
        ''' </summary>
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                myFunctionLimit = Value
            End Set
        End Property

        ''' <summary>ボックスの操作可　（ゲストBOX/ゲスト＋ユーザーBOX）</summary>
        Public Property BoxOperation() As String
            Get
                Return myBoxOperation
            End Get
            Set(ByVal Value As String)
                myBoxOperation = Value
            End Set
        End Property

        ''' <summary>コピー使用制限用カスタムパターン</summary>
        <Xml.Serialization.XmlElementAttribute(ElementName:="CopyCustomPattern")> _
        Public Property CopyCustomPattern() As CAuthCustomPattern
            Get
                Return myCopyCustomPattern
            End Get
            Set(ByVal Value As CAuthCustomPattern)
                myCopyCustomPattern = Value
            End Set
        End Property

        ''' <summary>スキャン使用制限用カスタムパターン</summary>
        <Xml.Serialization.XmlElementAttribute(ElementName:="ScanCustomPattern")> _
        Public Property ScanCustomPattern() As CAuthCustomPattern
            Get
                Return myScanCustomPattern
            End Get
            Set(ByVal Value As CAuthCustomPattern)
                myScanCustomPattern = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            myTrackID = ""                                  'ユーザー・グループ識別子のID
            myTrackType = "Private"                         'ID'がパスワード、アカウントCSV等の外部ソースに存在するかを管理するフラグ
            myTrackName = ""                                'ユーザ・グループ名
            myTrackInfo = ""                                '利用者・グループメモ
            myEnableTrackPassword = "True"                  '本体操作パネルでのログイン利用者のパスワード利用可否
            myTrackPassword = ""                            'パスワード
            ' Every nested object is created here, so Copy, Equals and SetDefault can call into it
            ' without a Nothing check.
            myColorSend = New CTrackColorSend()
            myBoxNumberLimit = New CTrackBoxLimit()
            myAccountStop = FUNC_OFF      '課金ユーザー数
            myNumberOfBox = "0"                             'ボックス作成許可数
            myFunctionLimit = New CFunctionLimit()
            myBoxOperation = BoxOperation_Public            'ボックス操作可　(ゲスト＋ユーザーBOX）
            myCopyCustomPattern = New CAuthCustomPattern    'コピー使用制限用カスタムパターン
            myScanCustomPattern = New CAuthCustomPattern    'スキャン使用制限用カスタムパターン
        End Sub
#End Region

#Region "メソッドの定義"

        ''' <summary>データのコピーを作成します</summary>
        ''' <returns>生成されたオブジェクト</returns>
        Public Function Copy() As CTrackSetting
            ' Starts from a new CTrackSetting and then assigns all fourteen fields, so no
            ' constructor default survives in the result.
            Dim objInfo As CTrackSetting
            objInfo = New CTrackSetting
            With objInfo
                .TrackID = Me.TrackID
                .TrackType = Me.TrackType
                .TrackName = Me.TrackName
                .TrackInfo = Me.TrackInfo
                .EnableTrackPassword = Me.EnableTrackPassword
                .TrackPassword = Me.TrackPassword
                ' ColorSend, BoxNumberLimit, FunctionLimit and both custom patterns go through their own Copy
                ' methods, so the new object holds separate instances of them.
                .ColorSend = Me.ColorSend.Copy
                .BoxNumberLimit = Me.BoxNumberLimit.Copy
                .AccountStop = Me.AccountStop
                .NumberOfBox = Me.NumberOfBox
                .FunctionLimit = Me.FunctionLimit.Copy
                .BoxOperation = Me.BoxOperation
                .CopyCustomPattern = Me.CopyCustomPattern.Copy
                .ScanCustomPattern = Me.ScanCustomPattern.Copy
            End With
            Copy = objInfo
        End Function

        ''' <summary>データを比較します</summary>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CTrackSetting) As Boolean
            With objInfo
                ' Every string is compared with ordinal, case-sensitive String.Equals. "on" and
                ' "On" therefore differ here even though IsAccountStop treats them alike. objInfo
                ' must not be Nothing.
                If Not Me.TrackID.Equals(.TrackID) Then Return False
                If Not Me.TrackType.Equals(.TrackType) Then Return False
                If Not Me.TrackName.Equals(.TrackName) Then Return False
                If Not Me.TrackInfo.Equals(.TrackInfo) Then Return False
                If Not Me.EnableTrackPassword.Equals(.EnableTrackPassword) Then Return False
                If Not Me.TrackPassword.Equals(.TrackPassword) Then Return False
                ' Nested objects compare through their own Equals.
                If Not Me.ColorSend.Equals(.ColorSend) Then Return False
                If Not Me.BoxNumberLimit.Equals(.BoxNumberLimit) Then Return False
                If Not Me.AccountStop.Equals(.AccountStop) Then Return False
                If Not Me.NumberOfBox.Equals(.NumberOfBox) Then Return False
                If Not Me.FunctionLimit.Equals(.FunctionLimit) Then Return False
                If Not Me.BoxOperation.Equals(.BoxOperation) Then Return False
                If Not Me.CopyCustomPattern.Equals(.CopyCustomPattern) Then Return False
                If Not Me.ScanCustomPattern.Equals(.ScanCustomPattern) Then Return False
            End With
            ' Reached only when all fourteen fields match.
            Return True
        End Function


        ''' <summary>課金ユーザー数フラグの真偽値に応じたデータをセット／取得します</summary>
        ''' <value>指定時：オンならTrue</value>
        ''' <returns>取得時：設定値がオンならTrue</returns>
        ''' <remarks>内部でのデータは「オン」「オフ」の文字列になっています</remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAccountStop() As Boolean
            Get
                ' A Nothing or empty value is replaced by "Off" and written back. Reading this
                ' property can therefore change AccountStop and what Equals sees.
                If myAccountStop Is Nothing OrElse _
                   myAccountStop.Length = 0 Then
                    myAccountStop = FUNC_OFF
                End If
                ' Both sides are upper-cased, so "on", "On" and "ON" all read True, and anything
                ' else, such as "Yes", reads False.
                If myAccountStop.ToUpper.Equals(FUNC_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes the exact constant "On" or "Off".
                If Value = True Then
                    myAccountStop = FUNC_ON
                Else
                    myAccountStop = FUNC_OFF
                End If
            End Set
        End Property

        ''' <summary>設定値を初期値に戻します</summary>
        Public Sub SetDefault()
            ' Resets in place: the nested objects keep their identity and go through their own
            ' SetDefault. EnableTrackPassword and the two custom patterns are not touched and keep
            ' their current values.
            myTrackID = ""                    'ユーザー・グループ識別子のID
            myTrackType = ""                  'ID'がパスワード、アカウントCSV等の外部ソースに存在するかを管理するフラグ
            myTrackName = ""                  'ユーザ・グループ名
            myTrackInfo = ""                  '利用者・グループメモ
            myTrackPassword = ""              'パスワード
            myColorSend.SetDefault()
            myBoxNumberLimit.SetDefault()
            myAccountStop = FUNC_OFF    '課金ユーザー数
            myNumberOfBox = "0"         'ボックス作成許可数
            myFunctionLimit.SetDefault()
            myBoxOperation = BoxOperation_Public   'ボックス操作可　(ゲスト＋ユーザーBOX）
        End Sub

        ''' <summary>
        ''' ユーザー・グループ識別子のID利用時、PC/デバイス用に、先頭0Pad処理をした値を返します
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispTrackID() As String
            Get
                ' Numeric IDs are left-padded with "0" to four characters: "7" becomes "0007", and
                ' "12345" stays "12345" because PadLeft never shortens. An ID that IsNumeric
                ' rejects, including "", yields "".
                If IsNumeric(myTrackID) Then
                    Return myTrackID.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>ファンクションのパターンをすべて制限するなしか、すべて制限するか、一部制限するのか返す</summary>
        Public Enum LimitTryStatus
            ''' <summary>すべて制限していない場合</summary>
            AllEnable
            ''' <summary>一部制限している場合</summary>
            PartlyDisable
            ''' <summary>すべて制限している場合</summary>
            AllDisable
        End Enum

        ''' <summary>ファンクションのパターンをすべて制限するなしか、すべて制限するか、一部制限するのか知る</summary>
        ''' <returns>制限していない場合。一部制限している場合、すべて制限している場合</returns>
        Public Function GetFunctionLimitTriStatus() As LimitTryStatus
            With CType(Me, CTrackSetting)
                ' All four function limits at "All" means nothing is restricted.
                If .FunctionLimit.EnablePrint2 = "All" AndAlso .FunctionLimit.EnableScan2 = "All" AndAlso _
                    .FunctionLimit.EnableCopy2 = "All" AndAlso .FunctionLimit.EnableFaxSend2 = "All" Then
                    Return LimitTryStatus.AllEnable
                ' All four at "Off" means everything is restricted.
                ElseIf .FunctionLimit.EnablePrint2 = FUNC_OFF AndAlso .FunctionLimit.EnableScan2 = FUNC_OFF AndAlso _
                    .FunctionLimit.EnableCopy2 = FUNC_OFF AndAlso .FunctionLimit.EnableFaxSend2 = FUNC_OFF Then
                    Return LimitTryStatus.AllDisable
                Else
                    ' Any mix gives PartlyDisable, such as print at "All" with scan, copy and fax
                    ' at "Off". Values that are neither "All" nor "Off" also land here.
                    Return LimitTryStatus.PartlyDisable
                End If
            End With
        End Function

#End Region

    End Class

End Namespace
