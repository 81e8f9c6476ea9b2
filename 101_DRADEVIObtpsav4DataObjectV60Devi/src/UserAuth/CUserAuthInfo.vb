' Holds user-authentication data objects that are written to and read from XML: middle-server
' settings (a language, a list of server controls and one screen definition with link buttons and
' authentication) and track records with their editing state. Each class pairs a Copy, which
' builds a new instance from its parts' own Copy methods, with a typed Equals that compares part
' by part and stops at the first difference. CTrackInfo records its editing state in one EEditFlag
' value, which both the per-track predicates and the collection-wide checks read. Track records
' can also be flattened into tab-separated package data. The header's column order comes from a
' shared name list that the shared constructor fills once.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter

Namespace UserAuth

    ''' <summary>
    ''' ミドルサーバ情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType([Namespace]:="DataObjectV60.Device.UserAuth")> _
    Public Class CMiddleServerInf

        ''' <summary>
        ''' 言語設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myLanguage As String = ""

        ''' <summary>
        ''' ミドルサーバ認証一覧
        ''' </summary>
        ''' <remarks></remarks>
        Private myMiddleServerList As New CMiddleServerList

        ''' <summary>
        ''' 画面設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myScreenInf As New CScreenInf
#Region "プロパティ"
        ''' <summary>
        ''' 言語設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Language() As String
            Get
                ' Language starts as an empty string rather than Nothing, so Equals can call
                ' Language.Equals without a null check unless a caller stores Nothing here.
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
        ''' <summary>
        ''' ミドルサーバ認証一覧
        ''' </summary>
        ''' <value>[in]ミドルサーバ認証一覧情報</value>
        ''' <returns>ミドルサーバ認証一覧情報</returns>
        ''' <remarks></remarks>
        Public Property MiddleServerList() As CMiddleServerList
            Get
                ' The list is created together with the instance, so a fresh object serializes an
                ' empty list; the setter replaces the reference, and both Copy and Equals
                ' dereference whatever this returns.
                Return Me.myMiddleServerList
            End Get
            Set(ByVal value As CMiddleServerList)
                Me.myMiddleServerList = value
            End Set
        End Property

        ''' <summary>
        ''' 画面設定
        ''' </summary>
        ''' <value>[in]画面設定</value>
        ''' <returns>[out]画面設定</returns>
        ''' <remarks></remarks>
        Public Property ScreenInf() As CScreenInf
            Get
                ' Screen settings also start as a new CScreenInf, and Copy and Equals call members
                ' on this value directly.
                Return myScreenInf
            End Get
            Set(ByVal Value As CScreenInf)
                myScreenInf = Value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' ミドルサーバ情報をコピーする
        ''' </summary>
        ''' <returns>コピーされたミドルサーバ情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerInf
            ' Fills a new instance through the public setters: the string is assigned as is, while
            ' the list and screen settings come from their own Copy, so adding or removing
            ' controls on the copy's list leaves this instance's list object untouched.
            Dim newInfo As New CMiddleServerInf
            With newInfo
                .Language = Me.Language
                .MiddleServerList = Me.MiddleServerList.Copy
                .ScreenInf = Me.ScreenInf.Copy
            End With

            Return newInfo
        End Function


        ''' <summary>
        ''' ミドルサーバ情報を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象ミドルサーバ情報</param>
        ''' <returns>True：一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMiddleServerInf) As Boolean
            ' Compares Language, then the server list, then the screen settings, returning False
            ' at the first difference; there is no Nothing check here, so a Nothing argument
            ' raises NullReferenceException on the first member read.
            With objInfo

                ' String.Equals on an instance is ordinal and case-sensitive, so "ja" and "JA"
                ' count as different languages.
                If Me.Language.Equals(.Language) = False Then Return False

                If Me.MiddleServerList.Equals(.MiddleServerList) = False Then Return False

                If Me.ScreenInf.Equals(.ScreenInf) = False Then Return False

            End With

            Return True

        End Function
    End Class

    ''' <summary>
    ''' ミドルサーバ認証一覧クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType([Namespace]:="DataObjectV60.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Typed indexer over CollectionBase's inner list; an index outside 0 to Count-1 raises
        ''' ArgumentOutOfRangeException, and the CType cast expects every stored element to be a
        ''' CMiddleServerControl.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                Return CType(MyBase.List.Item(index), CMiddleServerControl)
            End Get
            Set(ByVal value As CMiddleServerControl)
                MyBase.List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position at which the control was appended, as IList.Add does;
        ''' for example, adding to a list of 2 returns 2.
        ''' </summary>
        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' Returns -1 when the control is not in the list, following IList.IndexOf.
        ''' </summary>
        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CMiddleServerControl)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' ミドルサーバ認証一覧リストをコピーする
        ''' </summary>
        ''' <returns>コピーされたミドルサーバ認証一覧リスト情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMiddleServerList
            ' Builds a new list that holds each element's own Copy in the same order; an empty
            ' list yields an empty copy.
            Dim newList As New CMiddleServerList

            For l_intLoopCounter As Integer = 0 To Me.Count - 1
                newList.Add(Me.Item(l_intLoopCounter).Copy)
            Next

            Return newList

        End Function

        ''' <summary>
        ''' ミドルサーバ一覧リストを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象ミドルサーバ一覧リスト情報</param>
        ''' <returns>True：一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            ' Nothing is never equal. A count mismatch returns False before any element is
            ' compared, so lists of 2 and 3 controls differ without calling any element's Equals.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False
            For l_intLoopCouter As Integer = 0 To Me.Count - 1
                ' Pairs are compared by position, so the same controls in a different order count
                ' as unequal; the call is made on the argument's element, so that element's Equals
                ' decides each pair.
                If objInfo.Item(l_intLoopCouter).Equals(Me.Item(l_intLoopCouter)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
    ''' <summary>
    ''' 認証用画面のボタンの情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType([Namespace]:="DataObjectV60.Device.UserAuth")> _
    Public Class CScreenInf
        ''' <summary>
        ''' 認証用画面のID
        ''' </summary>
        ''' <remarks></remarks>
        Private myID As String = ""
        ''' <summary>
        ''' メッセージ
        ''' </summary>
        ''' <remarks></remarks>
        Private myMessage As String = ""

        ''' <summary>
        ''' 認証使用画面のタイプ
        ''' </summary>
        ''' <remarks></remarks>
        Private myType As String = ""

        ''' <summary>
        ''' リンクボタンリスト
        ''' </summary>
        ''' <remarks></remarks>
        Private myLinkButtonList As New CLinkButtonList

        ''' <summary>
        ''' 認証設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myAutheintication As New CMiddleServerAuthentication

        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal Value As String)
                myID = Value
            End Set
        End Property

        Public Property Message() As String
            Get
                Return myMessage
            End Get
            Set(ByVal Value As String)
                myMessage = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property LinkButtonList() As CLinkButtonList
            Get
                Return myLinkButtonList
            End Get
            Set(ByVal Value As CLinkButtonList)
                myLinkButtonList = Value
            End Set
        End Property

        ''' <summary>
        ''' The property keeps the spelling Autheintication, and XmlSerializer uses that property
        ''' name as the element name by default.
        ''' </summary>
        Public Property Autheintication() As CMiddleServerAuthentication
            Get
                Return myAutheintication
            End Get
            Set(ByVal Value As CMiddleServerAuthentication)
                myAutheintication = Value
            End Set
        End Property


        ''' <summary>
        ''' 画面設定をコピーする
        ''' </summary>
        ''' <returns>コピーされた認証情報画面設定</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScreenInf
            ' ID, Message and Type are immutable strings and are assigned directly; the link
            ' button list and the authentication settings are duplicated through their own Copy
            ' methods.
            Dim newScreenInf As New CScreenInf
            With newScreenInf
                .ID = ID
                .Message = Message
                .Type = Type
                .LinkButtonList = Me.LinkButtonList.Copy
                .Autheintication = Me.Autheintication.Copy
            End With
            Return newScreenInf
        End Function

        ''' <summary>
        ''' ミドルサーバ画面設定を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象せ設定</param>
        ''' <returns>True：一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScreenInf) As Boolean
            ' Checks ID, Message, Type, link buttons and authentication in that order and stops at
            ' the first mismatch; the string members use ordinal comparison, and a Nothing
            ' argument raises NullReferenceException when .ID is read.
            With objInfo
                If ID.Equals(.ID) = False Then Return False
                If Message.Equals(.Message) = False Then Return False
                If Type.Equals(.Type) = False Then Return False
                If LinkButtonList.Equals(.LinkButtonList) = False Then Return False
                If Autheintication.Equals(.Autheintication) = False Then Return False
            End With

            Return True

        End Function

    End Class


    ''' <summary>
    ''' Track情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("TrackInfo")> _
    Public Class CTrackInfo
        ''' <summary>
        ''' Track基本設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackSetting As New CTrackSetting
        ''' <summary>
        ''' Trackカウンタ情報
        ''' </summary>
        ''' <remarks></remarks>
        Private myTrackCounter As New CTrackCounter

        ''' <summary>
        ''' データ編集フラグ
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ''' <summary>
        ''' デバイスより再取得処理フラグ
        ''' ※目的がPublic変数のため、シリアライズ時にStringの""(空文字)もしくは"Ture"/"False"のいずれかになる
        ''' </summary>
        ''' <remarks></remarks>
        Private myExecuteCounterClear As String = CStr(False)

        ''' <summary>
        ''' 表示可否情報
        ''' </summary>
        Private myIsDisplay As Boolean = True

        ''' <summary>
        ''' Track基本設定
        ''' </summary>
        ''' <value>[in]Track基本設定 </value>
        ''' <returns>Track基本設定 </returns>
        ''' <remarks></remarks>
        Public Property TrackSetting() As CTrackSetting
            Get
                ' TrackSetting is created together with the instance; SetDefault resets it in
                ' place through the field instead of replacing the object.
                Return myTrackSetting
            End Get
            Set(ByVal Value As CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Trackカウンタ情報 
        ''' </summary>
        ''' <value>[in]Trackカウンタ情報 </value>
        ''' <returns>Trackカウンタ情報 </returns>
        ''' <remarks></remarks>
        Public Property TrackCounter() As CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal Value As CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property

        ''' <summary>
        ''' データ編集フラグ
        ''' </summary>
        ''' <value>[in]データ編集フラグ</value>
        ''' <returns>データ編集フラグ</returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                ' EditFlag starts as NotRegistered and is the value that IsEntry, IsEdited,
                ' IsError and IsDeleted read; Copy transfers it, but Equals does not compare it.
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' デバイスより再取得処理フラグ
        ''' </summary>
        ''' <value>[in]デバイスより再取得処理フラグ</value>
        ''' <returns>デバイスより再取得処理フラグ</returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear() As String
            Get
                ' The flag is stored as text, so XML holds exactly the string that was set; the
                ' initializer's CStr(False) gives "False". IsExecuteCounterClear converts between
                ' this text and a Boolean.
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                Me.myExecuteCounterClear = value
            End Set
        End Property

        ''' <summary>
        ''' Explicit parameterless constructor; the field initializers give NotRegistered, the text
        ''' "False" and display on.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Track情報をコピーする
        ''' </summary>
        ''' <returns>コピーされたTrack情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            ' The setting and counter come from their own Copy; the edit flag, the counter-clear
            ' text and the display flag are assigned directly, so the copy keeps IsDisplayValue
            ' even though XmlIgnore keeps that flag out of XML.
            Dim newInfo As New CTrackInfo

            With newInfo
                .TrackSetting = Me.TrackSetting.Copy
                .TrackCounter = Me.TrackCounter.Copy
                .EditFlag = Me.EditFlag
                .ExecuteCounterClear = Me.ExecuteCounterClear
                .IsDisplayValue = Me.IsDisplayValue
            End With
            Return newInfo
        End Function

        ''' <summary>
        ''' Track情報を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象Track情報クラス</param>
        ''' <returns>True：一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' Compares the setting, the counter and the counter-clear text only, so two tracks
            ' that differ only in EditFlag or in the display flag compare equal.
            With objInfo
                If TrackSetting.Equals(.TrackSetting) = False Then Return False
                If TrackCounter.Equals(.TrackCounter) = False Then Return False
                ' The comparison is ordinal on the text, so "False" and "false" differ here even
                ' though CBool turns both into the same Boolean in IsExecuteCounterClear.
                If Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Track情報を初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Nested objects are reset in place through their own SetDefault, and the plain fields
            ' get back the values their initializers set, so references held elsewhere to the
            ' setting and counter stay valid.
            Me.myTrackSetting.SetDefault()
            Me.myTrackCounter.SetDefault()
            Me.myEditFlag = EEditFlag.NotRegistered
            Me.myExecuteCounterClear = CStr(False)
            Me.myIsDisplay = True
        End Sub

        ''' <summary>
        ''' Track情報が登録済みか
        ''' </summary>
        ''' <returns>True：登録済み</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' True for Registered and for the three pending-edit states; NotRegistered, OnError,
            ' OnErrorDuplicate and any other value give False.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, _
                EEditFlag.Appended, _
                EEditFlag.Deleted, _
                EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Track情報を更新中か
        ''' </summary>
        ''' <returns>True：更新中</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Same as IsEntry without Registered, so a Registered track counts as an entry but not
            ' as edited.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, _
                EEditFlag.Appended, _
                EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Track情報でエラーが発生しているか
        ''' </summary>
        ''' <returns>True：エラー</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error states count; an error track is not an entry, so IsEntry and
            ' IsError are never both True.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, _
                EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Track情報が削除予定中かの判定を行う
        ''' </summary>
        ''' <returns>判定結果(True：削除予定中 False:ユーザー登録)</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Only Deleted gives True, and a Deleted track still counts for IsEntry and IsEdited.
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Track情報が登録済みかエラー中かの判定を行う
        ''' </summary>
        ''' <returns>判定結果(True：エンタリーもしくはエラー中 False：更新中)</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls; the result is True for every flag listed in either method
            ' and False for NotRegistered and any flag outside both lists.
            Return (IsEntry() Or IsError())
        End Function

        ''' <summary>
        ''' デバイスより再取得処理フラグをBooleanで取得する(プロパティ)
        ''' </summary>
        ''' <value>デバイスより再取得処理フラグ</value>
        ''' <returns>デバイスより再取得処理フラグ</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses "True" and "False" case-insensitively; an empty or other
                ' non-Boolean text raises InvalidCastException. The setter always writes "True" or
                ' "False".
                Return CBool(Me.myExecuteCounterClear)
            End Get
            Set(ByVal value As Boolean)
                Me.myExecuteCounterClear = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' 表示可否情報を保持する
        ''' </summary>
        ''' <value>True=表示する、False=表示しない</value>
        ''' <returns>True=表示する、False=表示しない</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' XmlIgnore keeps this flag out of XML, so a deserialized track gets the
                ' initializer's True.
                Return Me.myIsDisplay
            End Get
            Set(ByVal value As Boolean)
                Me.myIsDisplay = value
            End Set
        End Property

#Region "パッケージデータ定義"

        ''' <summary>
        ''' パッケージデータ名
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared m_PackageDataName As New Specialized.StringCollection

        ''' <summary>
        ''' static New (Shared New)
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            '再作成
            With m_PackageDataName

                ' The shared constructor runs once before the class is first used. The 29 names
                ' added here, in this order, are the header columns, and GetPackageDataRecord
                ' writes its values in the same positional order, so the two must be changed
                ' together.
                .Add("TrackNo")
                .Add("TrackType")
                .Add("TrackName")
                .Add("TrackInfo")
                .Add("TrackPassword")
                .Add("TotalPrintLimitOn")
                .Add("TotalPrintLimit")
                .Add("BoxNumberLimitOn")
                .Add("BoxNumberLimit")
                .Add("BwPrintLimitOn")
                .Add("BwPrintPrint")
                .Add("BwPrintLimit")
                .Add("ColorPrintLimitOn")
                .Add("ColorPrintPrint")
                .Add("ColorPrintLimit")
                .Add("ColorSend")
                .Add("AccountStop")
                .Add("CreateConditionAuto")
                .Add("ChangePassFlg")
                .Add("FunctionLimitPrint")
                .Add("FunctionLimitPrintSend")
                .Add("FunctionLimitScan")
                .Add("FunctionLimitCopy")
                .Add("FunctionLimitFaxSend")
                .Add("CopyCustomPatternEnable")
                .Add("CopyCustomPatternCustomPattern")
                .Add("ScanCustomPatternEnable")
                .Add("ScanCustomPatternCustomPattern")
                .Add("BoxOperation")
            End With
        End Sub

        ''' <summary>
        ''' パッケージデータのヘッダー情報を取得する
        ''' </summary>
        ''' <returns>ヘッダー情報文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Joins the names with tabs and leaves no trailing separator: 29 names give 28 tabs.
            ' The last item is read with Count - 1, which relies on the shared constructor having
            ' filled the list.
            Dim sb As New Text.StringBuilder

            ' Runs to Count - 2 so every name but the last gets a tab; with three names a, b, c
            ' the loop writes "a<tab>b<tab>" and the line after appends "c".
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName.Item(i) & ControlChars.Tab)
            Next
            sb.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))

            Return sb.ToString
        End Function

        ''' <summary>
        ''' パッケージデータのレコード情報を取得する
        ''' </summary>
        ''' <param name="IsAppend">パッケージデータに追加フラグを含めるかを示す値(True=含める/False[省略可]=含めない)</param>
        ''' <returns>レコード情報文字列</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Writes 29 values in header order, each followed by a tab except the final
            ' BoxOperation value, so a record and the header split into the same number of
            ' columns.
            Dim sb As New Text.StringBuilder

            'パッケージデータ出力
            sb.Append(Me.TrackSetting.TrackID & ControlChars.Tab)       'Track-ID
            ' Values are joined with &, so a Nothing string becomes empty text and its column and
            ' tab are still written.
            sb.Append(Me.TrackSetting.TrackType & ControlChars.Tab)       'Track種別
            sb.Append(Me.TrackSetting.TrackName & ControlChars.Tab)       'Track名
            sb.Append(Me.TrackSetting.TrackInfo & ControlChars.Tab)       'コメント
            sb.Append(Me.TrackSetting.TrackPassword & ControlChars.Tab)   'パスワード
            ' Each limit is written as two columns, the on flag and then the limit value; the
            ' monochrome and color print limits add a Print column between those two.
            sb.Append(Me.TrackSetting.TotalPrint.LimitOn & ControlChars.Tab)       'トータルプリント数制限
            sb.Append(Me.TrackSetting.TotalPrint.Limit & ControlChars.Tab)       'トータルプリント数制限
            sb.Append(Me.TrackSetting.BoxNumberLimit.LimitOn & ControlChars.Tab)   '保存文書数制限
            sb.Append(Me.TrackSetting.BoxNumberLimit.Limit & ControlChars.Tab)   '保存文書数制限
            sb.Append(Me.TrackSetting.BwPrint.LimitOn & ControlChars.Tab)     '白黒プリント制限
            sb.Append(Me.TrackSetting.BwPrint.Print & ControlChars.Tab)     '白黒プリント制限
            sb.Append(Me.TrackSetting.BwPrint.Limit & ControlChars.Tab)     '白黒プリント制限
            sb.Append(Me.TrackSetting.ColorPrint.LimitOn & ControlChars.Tab)     'カラープリント制限
            sb.Append(Me.TrackSetting.ColorPrint.Print & ControlChars.Tab)     'カラープリント制限
            sb.Append(Me.TrackSetting.ColorPrint.Limit & ControlChars.Tab)     'カラープリント制限
            sb.Append(Me.TrackSetting.ColorSend.Send & ControlChars.Tab)   '送信(カラー)
            sb.Append(Me.TrackSetting.AccountStop & ControlChars.Tab)   'プリントアカウント停止
            ' The CreateConditionAuto column holds the caller's IsAppend argument, not a stored
            ' value: "True" when True is passed, otherwise "False".
            sb.Append(IsAppend.ToString & ControlChars.Tab)    '登録条件
            ' The ChangePassFlg column is "True" whenever TrackPassword is not Nothing, even for
            ' an empty string; only Nothing gives "False".
            If Me.TrackSetting.TrackPassword Is Nothing Then
                sb.Append(CStr(False))
            Else
                sb.Append(CStr(True))
            End If
            ' The tab is appended separately because both branches above write their value without
            ' one.
            sb.Append(ControlChars.Tab)    'パスワード変更予約
            ' Five function-limit columns, in the same order as the FunctionLimit names in the
            ' header.
            sb.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 & ControlChars.Tab)   'ボックス操作 印刷有無
            sb.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 & ControlChars.Tab)   'ボックス操作 プリントして送信 有無
            sb.Append(Me.TrackSetting.FunctionLimit.EnableScan2 & ControlChars.Tab)   'ボックス操作 スキャン有無
            sb.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 & ControlChars.Tab)   'ボックス操作 コピー有無
            sb.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 & ControlChars.Tab)    'ボックス操作 FAX送信有無
            sb.Append(Me.TrackSetting.CopyCustomPattern.Enable & ControlChars.Tab)    'コピーカスタム設定有効無効
            ' When the copy pattern is not enabled, the column is left empty but its tab is still
            ' written, which keeps the later columns aligned.
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                sb.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern & ControlChars.Tab)    'コピーカスタムパターン
            Else
                sb.Append(ControlChars.Tab) 'コピーカスタムパターン
            End If
            sb.Append(Me.TrackSetting.ScanCustomPattern.Enable & ControlChars.Tab)    'スキャンカスタム設定有効無効
            ' Same rule for the scan pattern: disabled means an empty column followed by its tab.
            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                sb.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern & ControlChars.Tab)    'スキャンカスタムパターン
            Else
                sb.Append(ControlChars.Tab) 'スキャンカスタムパターン
            End If

            ' Nothing, empty or exactly "Public" writes "Public"; any other text, including
            ' "public" in lower case, writes "Delete". This last column has no trailing tab.
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) = True OrElse
    Me.TrackSetting.BoxOperation = "Public" = True Then
                sb.Append("Public")
            Else
                sb.Append("Delete")
            End If

            Return sb.ToString
        End Function
#End Region
    End Class


    ''' <summary>
    ''' Track情報一覧
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType([Namespace]:="DataObjectV60.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

        ''' <summary>
        ''' Typed indexer; an index outside 0 to Count-1 raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get

                Return CType(MyBase.List.Item(index), CTrackInfo)
            End Get
            Set(ByVal value As CTrackInfo)
                MyBase.List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based index of the appended track.
        ''' </summary>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTrackInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Track情報をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfoCollection
            ' Builds a new collection from each track's own Copy, in the same order.
            Dim newList As New CTrackInfoCollection

            For l_intLoopCounter As Integer = 0 To Me.Count - 1
                newList.Add(Me.Item(l_intLoopCounter).Copy)
            Next

            Return newList

        End Function

        ''' <summary>
        ''' Track情報を比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象Track情報リスト</param>
        ''' <returns>True:一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
            ' Nothing gives False and differing counts give False; otherwise tracks are compared
            ' by position through CTrackInfo.Equals, which does not look at EditFlag.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False
            For l_intLoopCouter As Integer = 0 To Me.Count - 1
                If objInfo.Item(l_intLoopCouter).Equals(Me.Item(l_intLoopCouter)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' TrackID指定によるアイテムの取得(Property)
        ''' </summary>
        ''' <param name="TrackID">指定するTrackID</param>
        ''' <value></value>
        ''' <returns>取得するTrack情報オブジェクト</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
            Get
                ' Linear search: each stored TrackID text is parsed as an Integer, and non-numeric
                ' or empty IDs are skipped. "007" and " 7" both parse to 7, so either matches
                ' TrackID 7, and only the first match is returned.
                For iIndex As Integer = 0 To Me.Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me.Item(iIndex).TrackSetting.TrackID, parsedID) = True AndAlso parsedID = TrackID Then
                        Return Me.Item(iIndex)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Track名指定によるアイテムの取得(Property)
        ''' </summary>
        ''' <param name="TrackName">指定するTrack名</param>
        ''' <value></value>
        ''' <returns>取得するTrack情報オブジェクト、見つからない場合はNothingを返す </returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or "" returns Nothing at once; otherwise the first track whose name
                ' matches ordinally and case-sensitively is returned.
                If TrackName Is Nothing OrElse TrackName.Equals("") Then Return Nothing
                For iIndex As Integer = 0 To Me.Count - 1
                    If TrackName.Equals(Me.Item(iIndex).TrackSetting.TrackName) = True Then
                        Return Me.Item(iIndex)
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' エンタリーデータの数を取得する
        ''' </summary>
        ''' <returns>データ数</returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered tracks, so tracks in Modified, Appended or Deleted are left
            ' out even though IsEntry treats them as entries.
            Dim iCount As Integer = 0
            For iIndex As Integer = 0 To Me.Count - 1
                If Me.Item(iIndex).EditFlag = EEditFlag.Registered Then iCount += 1
            Next
            Return iCount
        End Function

        ''' <summary>
        '''　Track情報でエラーが発生しているかを判定する 
        ''' </summary>
        ''' <returns>True=エラー発生中</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Returns True at the first track in error; an empty collection gives False.
            For iIndex As Integer = 0 To Me.Count - 1
                If Me.Item(iIndex).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Track情報で編集中の情報があるかを判定する
        ''' </summary>
        ''' <returns>True=編集中</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Returns True at the first track with a pending edit; an empty collection gives
            ' False.
            For iIndex As Integer = 0 To Me.Count - 1
                If Me.Item(iIndex).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 該当バージョンのキー値を取得する
        ''' </summary>
        ''' <returns>キー値</returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' A constant key for this data-object generation, returned for every instance.
            Return "DataObjectV60"
        End Function

        ''' <summary>
        ''' クローン作成
        ''' </summary>
        ''' <returns>作成したクローン</returns>
        ''' <remarks>ICloneable.Cloneの実装部</remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Returns Copy(), a new collection holding copied tracks, typed as Object.
            Return Copy()
        End Function

        ''' <summary>
        ''' シリアル化のための情報取得
        ''' </summary>
        ''' <param name="info"> シリアル化に必要な情報</param>
        ''' <param name="context">転送先情報</param>
        ''' <remarks>ISerializable.GetObjectDataの実装部</remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            ' Only records the type through SetType and adds no values, so the SerializationInfo
            ' carries no track data.
            info.SetType(GetType(CTrackInfoCollection))
        End Sub

        ''' <summary>
        ''' データ数の取得
        ''' </summary>
        ''' <returns>データ数</returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Same value as Count.
            Return Me.Count
        End Function

    End Class

End Namespace
