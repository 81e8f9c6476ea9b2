' Holds one track's settings and usage counters together with an edit-state flag and a display
' flag, and turns them into tab-separated package lines. The instance constructor builds fresh
' setting and counter objects, and SetDefault later resets those same objects in place rather than
' replacing them. The Is* predicates all classify the single EditFlag value into overlapping
' groups: entered, edited, error, deleted and existing. The shared constructor fills the
' column-name list once for the type. GetPackageHeader joins that list into the header line, and
' GetPackageDataRecord emits one data line whose fields follow the same column order.
Imports System.Linq
Imports System.Text
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace UserAuth

    ''' <summary>
    ''' Track情報クラス
    ''' </summary>
    ''' <remarks>Trackの各種設定を管理する</remarks>
    <System.Xml.Serialization.XmlType("TrackInfo")> _
    Public Class CTrackInfo
#Region "メンバー"
        ''' <summary>トラック設定</summary>
        Private myTrackSetting As Parameter.CTrackSetting
        ''' <summary>トラックカウンター</summary>
        Private myTrackCounter As Parameter.CTrackCounter
        ''' <summary>カウンタークリア実行可否（XMLシリアライズ用）</summary>
        Private myExecuteCounterClear As String                 ' Boolに直接書かずにXMLシリアライズしたいと、０とか１の書き込みとなってしまう為
        ''' <summary>編集フラグ</summary>
        Private myEditFlag As Common.CEnumDefine.EEditFlag
        ''' <summary>表示／非表示フラグ</summary>
        Private myIsDisplay As Boolean = True
#End Region

#Region "プロパティ"
        ''' <summary>トラック設定を設定／取得する</summary>
        ''' <value>トラック設定</value>
        ''' <returns>トラック設定</returns>
        ''' <remarks></remarks>
        Public Property TrackSetting() As Parameter.CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal Value As Parameter.CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property

        ''' <summary>トラックカウンターを設定／取得する</summary>
        ''' <value>トラックカウンター</value>
        ''' <returns>トラックカウンター</returns>
        ''' <remarks></remarks>
        Public Property TrackCounter() As Parameter.CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal Value As Parameter.CTrackCounter)
                myTrackCounter = Value
            End Set
        End Property

        ''' <summary>編集フラグを設定／取得する</summary>
        ''' <value>編集フラグ</value>
        ''' <returns>編集フラグ</returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As Common.CEnumDefine.EEditFlag)
                ' The Is* predicates read this flag directly, so setting it alone changes what
                ' IsEntry, IsEdited, IsError, IsDeleted and IsExist report.
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>カウンターのクリアを行うか否か：PrintLimit,SendLimit,ColorPrninterLimitのカウントを行う際に使用する</summary>
        ''' <value>カウンタークリア実行可否</value>
        ''' <returns>カウンタークリア実行可否</returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                ' XmlSerializer reads and writes this string, and IsExecuteCounterClear converts
                ' to and from it, so both views share this one field.
                myExecuteCounterClear = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>デフォルトコンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()

            ' Each new instance gets its own setting and counter objects, so Copy, Equals and
            ' SetDefault can call into them on a freshly built instance without a null check.
            myTrackSetting = New Parameter.CTrackSetting()
            myTrackCounter = New Parameter.CTrackCounter()
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            ' Assigning the Boolean False to the String field stores its text form "False", which
            ' CBool in IsExecuteCounterClear turns back into False.
            myExecuteCounterClear = False
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>自身のコピーを作成する</summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            ' The setting and counter are duplicated through their own Copy methods rather than
            ' shared by reference. The flags, the counter-clear text and the display flag are
            ' carried over as values.
            Dim s As New CTrackInfo()

            With s
                .TrackSetting = TrackSetting.Copy()
                .TrackCounter = TrackCounter.Copy()
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear
                .IsDisplayValue = IsDisplayValue
            End With

            Return s
        End Function

        ''' <summary>自身と指定オブジェクトとの比較を行う</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果（true:一致　false:不一致）</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' Only the setting, the counter and the counter-clear text are compared. EditFlag and
            ' the display flag are left out, so two tracks that differ only in edit state or
            ' visibility count as equal.
            With objInfo
                If TrackSetting.Equals(.TrackSetting) = False Then
                    Return False
                End If

                If TrackCounter.Equals(.TrackCounter) = False Then
                    Return False
                End If

                ' This is a string comparison, so the stored text must match exactly: "False" and
                ' "false" differ.
                If ExecuteCounterClear.Equals(.ExecuteCounterClear) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>初期状態に戻す</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the existing setting and counter objects in place, and returns both flags and
            ' the display flag to the values the constructor and field initializer give.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
            myExecuteCounterClear = False
            myIsDisplay = True
        End Sub

        ''' <summary>入力済みか否かを返す</summary>
        ''' <returns>入力状態（true：入力済み　false：未入力）</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Registered counts as entered here but not in IsEdited; NotRegistered, OnError and
            ' OnErrorDuplicate return False.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted, Common.CEnumDefine.EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>編集中のデータかを調べる</summary>
        ''' <returns>編集中か否か（true:編集中　false:非編集中）</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only the three pending-change states count, so a Registered track returns False here
            ' although IsEntry returns True for it.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Modified, Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>エラー状態のデータか否かを調べる</summary>
        ''' <returns>エラー状態か否か（true:エラー　false:正常）</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both the general error state and the duplicate error state count; the collection's
            ' IsError reports True as soon as one item returns True here.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>削除判定を行う</summary>
        ''' <returns>削除可否（true:削除　false:非削除）</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' True only for Deleted; a Deleted track still counts as entered and edited, since
            ' IsEntry and IsEdited both include that state.
            Select Case myEditFlag
                Case Common.CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>存在しているか否かを調べる</summary>
        ''' <returns>存在しているかの状態（true:存在している　false:存在していない）</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' The entry group and the error group do not overlap, so the result is True for any of
            ' the four entry states or the two error states. Example: OnErrorDuplicate gives
            ' IsEntry False and IsError True, so IsExist is True; NotRegistered gives False.
            Return IsEntry() Or IsError()
        End Function
#End Region

#Region "プロパティ"
        ''' <summary>カウンタークリアを行うか否か：自身でのプロパティ設定</summary>
        ''' <value>カウンタークリア実行可否</value>
        ''' <returns>カウンタークリア実行可否</returns>
        ''' <remarks>PrintLimit,SendLimit,ColorPrintLimitのカウントを行う際に使用する　内部データと異なっていた場合Xmlシリアライズの復元がおかしい</remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Get
                ' CBool parses the stored text, for example "True" gives True. This property is
                ' excluded from XML, so only the ExecuteCounterClear string is persisted.
                Return CBool(myExecuteCounterClear)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as its text form, "True" or "False", which keeps the
                ' serialized string in step with this view.
                myExecuteCounterClear = Value
            End Set
        End Property

        ''' <summary>表示フラグを設定／取得する</summary>
        ''' <value>表示フラグ</value>
        ''' <returns>表示フラグ</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                ' XmlIgnore keeps this flag out of serialized data, so a deserialized instance
                ' shows the initializer's True until it is set. Copy carries the flag over and
                ' SetDefault resets it to True.
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property
#End Region

#Region "Static"
        ''' <summary>パッケージ出力時ヘッダ情報</summary>
        Private Shared m_PackageDataName As StringCollection

        ''' <summary>パッケージ出力時ヘッダ情報を初期化する</summary>
        Shared Sub New()
            ' Runs once before the type is first used. The order of these names is the column
            ' order of every package line, and GetPackageDataRecord appends its fields in the same
            ' order.
            m_PackageDataName = New StringCollection()

            ' There are 19 column names; the first, "TrackNo", heads the column that is filled
            ' from TrackSetting.TrackID.
            m_PackageDataName.Add("TrackNo")
            m_PackageDataName.Add("TrackType")
            m_PackageDataName.Add("TrackName")
            m_PackageDataName.Add("TrackInfo")
            m_PackageDataName.Add("TrackPassword")
            m_PackageDataName.Add("TotalPrintLimitOn")
            m_PackageDataName.Add("TotalPrintLimit")
            m_PackageDataName.Add("BoxNumberLimitOn")
            m_PackageDataName.Add("BoxNumberLimit")
            m_PackageDataName.Add("BwPrintLimitOn")
            m_PackageDataName.Add("BwPrintPrint")
            m_PackageDataName.Add("BwPrintLimit")
            m_PackageDataName.Add("ColorPrintLimitOn")
            m_PackageDataName.Add("ColorPrintPrint")
            m_PackageDataName.Add("ColorPrintLimit")
            m_PackageDataName.Add("ColorSend")
            m_PackageDataName.Add("AccountStop")
            m_PackageDataName.Add("CreateConditionAuto")
            m_PackageDataName.Add("ChangePassFlg")
        End Sub

        ''' <summary>パッケージ出力時のヘッダ情報を取得します。</summary>
        ''' <returns>パッケージの１行目情報</returns>
        Public Shared Function GetPackageHeader() As String
            Dim info As New Text.StringBuilder()

            ' Every name but the last is followed by a tab and the last is appended bare, so the
            ' line has no trailing tab: 19 names give 18 tabs. Count - 1 is a valid last index
            ' because the shared constructor fills the list.
            For index As Integer = 0 To m_PackageDataName.Count - 2
                info.Append(m_PackageDataName(index) + vbTab)
            Next index

            info.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return info.ToString()
        End Function

        ''' <summary>パッケージデータの行を作成します。</summary>
        ''' <param name="IsAppend">設定追加フラグ</param>
        ''' <returns>パッケージデータ行に格納する文字列</returns>
        ''' <remarks>データの行を作成します。</remarks>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Builds one line in header order: 18 fields each followed by a tab, then the password
            ' flag with no trailing tab, matching GetPackageHeader's 19 columns. IsAppend fills
            ' the CreateConditionAuto column as "True" or "False".
            Dim info As New Text.StringBuilder()

            '仮ID
            info.Append(TrackSetting.TrackID + vbTab)
            'グループタイプ
            info.Append(TrackSetting.TrackType + vbTab)
            'Trackグループ名称
            info.Append(TrackSetting.TrackName + vbTab)
            'Track情報
            info.Append(TrackSetting.TrackInfo + vbTab)
            'Trackパスワード
            info.Append(TrackSetting.TrackPassword + vbTab)
            '印刷総枚数上限設定
            info.Append(TrackSetting.TotalPrint.LimitOn + vbTab)
            '印刷総枚数上限値
            info.Append(TrackSetting.TotalPrint.Limit + vbTab)
            '台紙集積枚数上限設定
            info.Append(TrackSetting.BoxNumberLimit.LimitOn + vbTab)
            '台紙集積枚数上限値
            info.Append(TrackSetting.BoxNumberLimit.Limit + vbTab)
            '白黒印刷上限設定
            info.Append(TrackSetting.BwPrint.LimitOn + vbTab)
            '白黒印刷カウント
            info.Append(TrackSetting.BwPrint.Print + vbTab)
            '白黒印刷上限枚数
            info.Append(TrackSetting.BwPrint.Limit + vbTab)
            'フルカラー印刷上限設定
            info.Append(TrackSetting.ColorPrint.LimitOn + vbTab)
            'フルカラー印刷カウント
            info.Append(TrackSetting.ColorPrint.Print + vbTab)
            'フルカラー印刷上限枚数
            info.Append(TrackSetting.ColorPrint.Limit + vbTab)
            'フルカラー送信カウント
            info.Append(TrackSetting.ColorSend.Send + vbTab)
            '口座停止
            info.Append(TrackSetting.AccountStop + vbTab)
            '自動生成設定
            info.Append(IsAppend.ToString() + vbTab)
            'トラックパスワード変更要求設定
            If TrackSetting.TrackPassword Is Nothing Then
                ' A track whose TrackPassword is Nothing writes "False" in the ChangePassFlg
                ' column. Any other value writes "True", and an empty password string counts as
                ' present.
                info.Append(Boolean.FalseString)
            Else
                info.Append(Boolean.TrueString)
            End If

            Return info.ToString()
        End Function

#End Region

    End Class
End Namespace
