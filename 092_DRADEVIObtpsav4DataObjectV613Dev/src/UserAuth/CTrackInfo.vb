' Describes one track as a settings object and a counter object, plus an edit flag, a
' counter-clear flag kept as text, and a display flag. Copy, Equals and SetDefault pass through to
' the two child objects and handle the flags themselves. Several predicates sort the edit flag
' into groups (entry, edited, error, deleted, exists) for callers that scan collections of tracks.
' A shared column-name list and a per-track record writer produce matching tab-separated header
' and data lines, so one header followed by any number of GetPackageDataRecord lines forms a
' table.
Option Explicit On
Option Strict On
Imports System.Text
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports PS = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace UserAuth
    ''' <summary>
    ''' トラック情報クラス
    ''' </summary>
    <XmlType(TypeName:="TrackInfo")> _
    Public Class CTrackInfo
        Private myTrackSetting As New CTrackSetting
        Private myTrackCounter As New CTrackCounter
        ''' <summary>
        ''' The constructor sets this to NotRegistered, and IsEntry, IsEdited, IsError, IsDeleted
        ''' and IsExist classify the track from this value alone.
        ''' </summary>
        Private myEditFlag As PS.EEditFlag
        ''' <summary>
        ''' Stores the Boolean in the text form CStr gives. The XML serializer writes this through
        ''' ExecuteCounterClear, while IsExecuteCounterClear, marked XmlIgnore, converts to and from
        ''' it.
        ''' </summary>
        Private myExecuteCounterClear As String  ' IsExecuteCounterClearのシリアライズ化用
        ''' <summary>
        ''' This flag is not serialized, because IsDisplayValue is XmlIgnore, and Equals does not
        ''' compare it. Copy carries it over and SetDefault sets it back to True.
        ''' </summary>
        Private myIsDisplay As Boolean = True   '画面表示用

        ''' <summary>トラック設定</summary>
        Public Property TrackSetting() As CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal value As CTrackSetting)
                myTrackSetting = value
            End Set
        End Property

        ''' <summary>トラックカウンター情報</summary>
        Public Property TrackCounter() As CTrackCounter
            Get
                Return myTrackCounter
            End Get
            Set(ByVal value As CTrackCounter)
                myTrackCounter = value
            End Set
        End Property

        ''' <summary>編集フラグ</summary>
        Public Property EditFlag() As PS.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As PS.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>カウンタークリア実行フラグ</summary>
        Public Property ExecuteCounterClear() As String
            Get
                Return myExecuteCounterClear
            End Get
            Set(ByVal value As String)
                myExecuteCounterClear = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' 初期値
            myEditFlag = PS.EEditFlag.NotRegistered             ' 未登録とする
            ' CStr(False) gives "False", which IsExecuteCounterClear reads back through CBool.
            myExecuteCounterClear = CStr(False)             ' カウンタークリアフラグを初期化
        End Sub

        ''' <summary>
        ''' トラック情報をコピーする
        ''' </summary>
        ''' <returns>トラック情報のコピー</returns>
        Public Function Copy() As CTrackInfo
            ' The new instance already holds fresh children. They are replaced by the children's
            ' Copy results, so the returned track does not refer to this instance's TrackSetting
            ' or TrackCounter objects.
            Dim objInfo As New CTrackInfo
            objInfo.TrackSetting = Me.TrackSetting.Copy()                       ' トラック設定をコピーする
            objInfo.TrackCounter = Me.TrackCounter.Copy()                       ' トラックカウンター情報をコピーする
            ' 編集フラグをコピーする
            objInfo.EditFlag = Me.EditFlag
            objInfo.ExecuteCounterClear = Me.ExecuteCounterClear                ' カウンタークリア実行フラグをコピーする
            objInfo.IsDisplayValue = Me.IsDisplayValue                          ' 画面表示用
            Return objInfo
        End Function

        ''' <summary>
        ''' トラック情報の内容を比較する(CopyPastable用)
        ''' </summary>
        ''' <param name="objInfo">比較対象トラック情報</param>
        ''' <returns>True:一致 False:不一致</returns>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean
            ' EditFlag and IsDisplayValue are not compared, so tracks that differ only in edit
            ' state or display state compare equal. objInfo must not be Nothing.
            With objInfo
                If Not Me.TrackSetting.Equals(.TrackSetting) Then Return False          ' トラック設定情報が一致するかどうか
                If Not Me.TrackCounter.Equals(.TrackCounter) Then Return False          ' トラックカウンター情報が一致するかどうか
                ' The flag is compared as text, so "True" and "true" count as different even
                ' though CBool reads both as True.
                If Not Me.ExecuteCounterClear.Equals(.ExecuteCounterClear) Then Return False    ' カウンタークリア実行フラグが一致するかどうか
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        Public Sub SetDefault()
            ' Resets the existing child objects in place rather than replacing them, so any other
            ' holder of the same TrackSetting or TrackCounter sees the reset too.
            myTrackSetting.SetDefault()                 ' トラック設定を初期化する
            myTrackCounter.SetDefault()                 ' トラックカウンター情報を初期化する
            myEditFlag = PS.EEditFlag.NotRegistered                     ' 編集フラグに未登録をセットする
            myExecuteCounterClear = CStr(False)                     ' カウンタークリアフラグを初期化
            myIsDisplay = True
        End Sub

        ''' <summary>
        ''' 編集フラグに登録中・登録済み・変更済み・削除のいずれかがセットされているかどうかを返す
        ''' </summary>
        ''' <returns>True:登録中・登録済み・変更済み・削除のいずれかがセットされている False:上記以外</returns>
        ''' <remarks>登録中・登録済み・変更済み・削除のいずれかがセットされている場合にTrueを返す</remarks>
        Public Function IsEntry() As Boolean
            ' 編集フラグを取得する
            Select Case Me.myEditFlag
                ' NotRegistered, OnError, OnErrorDuplicate and any other value fall through to
                ' False.
                Case PS.EEditFlag.Registered, PS.EEditFlag.Modified, PS.EEditFlag.Appended, PS.EEditFlag.Deleted
                    Return True
                Case Else
            End Select

            Return False
        End Function

        ''' <summary>
        ''' 編集フラグが変更済みかどうかを返す
        ''' </summary>
        ''' <returns>True:変更済み False:上記以外</returns>
        ''' <remarks>変更済みがセットされている場合にTrueを返す</remarks>
        Public Function IsEdited() As Boolean
            ' 編集フラグを取得する
            Select Case Me.myEditFlag
                ' Unlike IsEntry, Registered is not included, so an unchanged loaded track gives False here.
                Case PS.EEditFlag.Modified, PS.EEditFlag.Appended, PS.EEditFlag.Deleted
                    Return True
                Case Else
            End Select

            Return False
        End Function

        ''' <summary>
        ''' 編集フラグがエラーかどうかを返す
        ''' </summary>
        ''' <returns>True:エラー False:上記以外</returns>
        ''' <remarks>エラーがセットされている場合にTrueを返す</remarks>
        Public Function IsError() As Boolean
            ' 編集フラグを取得する
            Select Case Me.myEditFlag
                ' Both error kinds count, so a duplicate error reports the same as a general
                ' error.
                Case PS.EEditFlag.OnError, PS.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select

            Return False
        End Function

        ''' <summary>
        ''' 編集フラグが削除かどうかを返す
        ''' </summary>
        ''' <returns>True:削除 False:上記以外</returns>
        ''' <remarks>削除がセットされている場合にTrueを返す</remarks>
        Public Function IsDeleted() As Boolean
            ' 編集フラグを取得する
            Select Case Me.myEditFlag
                ' Only Deleted qualifies, and Deleted is also included in IsEntry and IsEdited.
                Case PS.EEditFlag.Deleted
                    Return True
                Case Else
            End Select

            Return False
        End Function

        ''' <summary>
        ''' 擬似的にコピー・貼り付け状態（登録中・登録済み・削除のいずれか）であるかどうかを返す
        ''' </summary>
        ''' <returns>True:登録中・登録済み・削除のいずれか False:上記以外</returns>
        ''' <remarks>
        '''	登録中・登録済み・削除のいずれかがセットされている場合にTrueを返す
        ''' </remarks>
        Public Function IsExist() As Boolean
            ' True for six flags: the four of IsEntry and the two of IsError. For example,
            ' NotRegistered is false in both and so gives False here.
            Return (Me.IsEntry() Or Me.IsError())
        End Function

        ''' <summary>
        ''' カウンタークリア実行をするかしないかの設定を取得する
        ''' </summary>
        ''' <returns>True:クリアする False:クリアしない</returns>
        <XmlIgnore()> _
        Public Property IsExecuteCounterClear() As Boolean
            Set(ByVal value As Boolean)
                ' CStr(True) gives "True", the same form the constructor and SetDefault store.
                myExecuteCounterClear = CStr(value)
            End Set
            Get
                ' CBool parses the stored text, so any value set through ExecuteCounterClear must
                ' be text CBool accepts, such as "True" or "False".
                Return CBool(myExecuteCounterClear)
            End Get
        End Property

        ''' <summary>
        ''' 画面表示しているかを取得する
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDisplayValue() As Boolean
            Get
                Return myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                myIsDisplay = Value
            End Set
        End Property
#Region "追加カラム"
#Region "PackageData用バインド可能フィールド"
        ''' <summary>
        ''' Column names in the same order as the 29 values GetPackageDataRecord writes. TrackNo
        ''' heads the TrackID column, CreateConditionAuto heads the IsAppend value, and
        ''' ChangePassFlg heads the password-present flag.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection
        ''' <summary>
        ''' The shared constructor runs once, before the class's shared members are first used, so
        ''' GetPackageHeader always sees the filled list.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName = New StringCollection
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
            m_PackageDataName.Add("FunctionLimitPrint")
            m_PackageDataName.Add("FunctionLimitPrintSend")
            m_PackageDataName.Add("FunctionLimitScan")
            m_PackageDataName.Add("FunctionLimitCopy")
            m_PackageDataName.Add("FunctionLimitFaxSend")
            m_PackageDataName.Add("CopyCustomPatternEnable")
            m_PackageDataName.Add("CopyCustomPatternCustomPattern")
            m_PackageDataName.Add("ScanCustomPatternEnable")
            m_PackageDataName.Add("ScanCustomPatternCustomPattern")
            m_PackageDataName.Add("BoxOperation")
        End Sub

#End Region

        ''' <summary>
        ''' パッケージデータフィールド文字列を取得する
        ''' </summary>
        Public Shared Function GetPackageHeader() As String
            Dim buf As New StringBuilder

            ' データ部
            For iCount As Integer = 0 To m_PackageDataName.Count - 2
                buf.Append(m_PackageDataName.Item(iCount) + vbTab)
            Next
            ' データ部
            buf.Append(m_PackageDataName(m_PackageDataName.Count - 1))

            Return buf.ToString
        End Function

        ''' <summary>
        ''' パッケージデータを取得する
        ''' </summary>
        Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
            ' Writes one tab-separated line whose columns follow m_PackageDataName. The IsAppend
            ' argument fills the CreateConditionAuto column and defaults to False.
            Dim buf As New StringBuilder

            ' A Nothing string joined with vbTab gives just the tab, so an unset field becomes an
            ' empty column and the column count stays fixed.
            buf.Append(Me.TrackSetting.TrackID + vbTab)
            buf.Append(Me.TrackSetting.TrackType + vbTab)
            buf.Append(Me.TrackSetting.TrackName + vbTab)
            buf.Append(Me.TrackSetting.TrackInfo + vbTab)
            buf.Append(Me.TrackSetting.TrackPassword + vbTab)
            buf.Append(Me.TrackSetting.TotalPrint.LimitOn + vbTab)
            buf.Append(Me.TrackSetting.TotalPrint.Limit + vbTab)
            buf.Append(Me.TrackSetting.BoxNumberLimit.LimitOn + vbTab)
            buf.Append(Me.TrackSetting.BoxNumberLimit.Limit + vbTab)
            buf.Append(Me.TrackSetting.BwPrint.LimitOn + vbTab)
            buf.Append(Me.TrackSetting.BwPrint.Print + vbTab)
            buf.Append(Me.TrackSetting.BwPrint.Limit + vbTab)
            buf.Append(Me.TrackSetting.ColorPrint.LimitOn + vbTab)
            buf.Append(Me.TrackSetting.ColorPrint.Print + vbTab)
            buf.Append(Me.TrackSetting.ColorPrint.Limit + vbTab)
            buf.Append(Me.TrackSetting.ColorSend.Send + vbTab)
            buf.Append(Me.TrackSetting.AccountStop + vbTab)
            ' Boolean.ToString writes "True" or "False".
            buf.Append(IsAppend.ToString + vbTab)
            ' Only Nothing counts as no password, so an empty-string password still writes True.
            If Me.TrackSetting.TrackPassword Is Nothing Then
                buf.Append(Boolean.FalseString)     ' パスワード使用フラグ
            Else
                buf.Append(Boolean.TrueString)
            End If
            buf.Append(vbTab)
            buf.Append(Me.TrackSetting.FunctionLimit.EnablePrint2 + vbTab)
            buf.Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            buf.Append(Me.TrackSetting.FunctionLimit.EnableScan2 + vbTab)
            buf.Append(Me.TrackSetting.FunctionLimit.EnableCopy2 + vbTab)
            buf.Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 + vbTab)
            buf.Append(Me.TrackSetting.CopyCustomPattern.Enable + vbTab)
            ' When the pattern is disabled, an empty field is written in place of the pattern, so
            ' the line keeps its width.
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                buf.Append(Me.TrackSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                buf.Append(vbTab)
            End If
            buf.Append(Me.TrackSetting.ScanCustomPattern.Enable + vbTab)
            ' The scan pattern follows the same rule as the copy pattern: its pattern text is
            ' written only when IsEnable is True.
            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                buf.Append(Me.TrackSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                buf.Append(vbTab)
            End If
            ' The last column has only two possible values. Nothing, "" or "Public" write Public,
            ' and any other text, for example "Private", writes Delete. No tab follows it.
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse _
              Me.TrackSetting.BoxOperation = "Public" Then
                buf.Append("Public")
            Else
                buf.Append("Delete")
            End If

            Return buf.ToString
        End Function
#End Region
    End Class
End Namespace
