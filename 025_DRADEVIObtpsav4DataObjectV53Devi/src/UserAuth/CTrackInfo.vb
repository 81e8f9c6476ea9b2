' Represents one track entry of the track list: its settings (CTrackSetting), its counters
' (CTrackCounter), an edit-state flag, a counter-clear request stored as a string, and a display
' flag. The edit state drives the query methods: IsEntry, IsEdited, IsError and IsDeleted each
' test EditFlag against a set of enum values, and IsExist combines IsEntry and IsError.
' GetPackageHeader and GetPackageDataRecord produce a tab-separated header and data row whose
' columns line up position by position. The header comes from a shared name list filled once in
' the shared constructor, and the row is read from TrackSetting in the same order.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace UserAuth

  ''' <summary>中通一覧の中通１件情報</summary>
  ''' <remarks>TR-SV用</remarks>
  <XmlType("TrackInfo")> _
  Public Class CTrackInfo

#Region "<< Member definition >>"
    ''' <summary>トラック個別設定情報</summary>
    Private myTrackSetting As New CTrackSetting
    ''' <summary>トラックカウンタ情報</summary>
    Private myTrackCounter As New CTrackCounter
    ''' <summary>編集状態フラグ</summary>
    Private myEditFlag As Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
    ''' <summary>カウンタクリア実行要求フラグ</summary>
    Private myExecuteCounterClear As String = CStr(False)
    ''' <summary>
    ''' This field has no serialized property: IsDisplayValue is marked XmlIgnore, so after an XML
    ''' round trip this flag returns to its default of True.
    ''' </summary>
    Private myIsDisplay As Boolean = True
#End Region

#Region "<< Property definition >>"
    ''' <summary>[ACCESS]トラック個別設定情報</summary>
    ''' <value>トラック個別設定情報</value>
    ''' <returns>トラック個別設定情報</returns>
    Public Property TrackSetting() As CTrackSetting
      Get
        Return myTrackSetting
      End Get
      Set(ByVal Value As CTrackSetting)
        myTrackSetting = Value
      End Set
    End Property

    ''' <summary>[ACCESS]トラックカウンタ情報</summary>
    ''' <value>トラックカウンタ</value>
    ''' <returns>トラックカウンタ</returns>
    Public Property TrackCounter() As CTrackCounter
      Get
        Return myTrackCounter
      End Get
      Set(ByVal Value As CTrackCounter)
        myTrackCounter = Value
      End Set
    End Property

    ''' <summary>[ACCESS]編集状態フラグ</summary>
    ''' <value>編集状態フラグ</value>
    ''' <returns>編集状態フラグ</returns>
    Public Property EditFlag() As Common.CEnumDefine.EEditFlag
      Get
        Return myEditFlag
      End Get
      Set(ByVal Value As Common.CEnumDefine.EEditFlag)
        myEditFlag = Value
      End Set
    End Property

    ''' <summary>[ACCESS]カウンタクリア実行要求フラグ(true:カウンタクリア実行要求あり,false:なし)</summary>
    ''' <value>カウンタクリア実行要求フラグ</value>
    ''' <returns>カウンタクリア実行要求フラグ</returns>
    ''' <remarks>固有の属性を設定しておいて実行要求のあったもののみ送信するため属性にする</remarks>
    Public Property ExecuteCounterClear() As String
      Get
        Return myExecuteCounterClear
      End Get
      Set(ByVal Value As String)
        myExecuteCounterClear = Value
      End Set
    End Property
#End Region

#Region "<< Method definition >>"
    ''' <summary>中通１件情報のディープコピー</summary>
    ''' <returns>コピーされたCTrackInfo</returns>
    Public Function Copy() As CTrackInfo
      ' EditFlag and IsDisplayValue are copied even though Equals ignores them, so a copy matches
      ' its source both by Equals and in edit and display state.
      Dim objResult As New CTrackInfo

      With objResult
        .TrackSetting = TrackSetting.Copy
        .TrackCounter = TrackCounter.Copy
        .EditFlag = EditFlag
        .ExecuteCounterClear = ExecuteCounterClear
        .IsDisplayValue = IsDisplayValue
      End With

      Return objResult
    End Function

    ''' <summary>CTrackInfoクラスの比較</summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>true:一致, false:不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
      ' Only TrackSetting, TrackCounter and ExecuteCounterClear are compared, so two entries that
      ' differ only in EditFlag or IsDisplayValue are equal. objInfo must not be Nothing, since
      ' .TrackSetting is read from it.
      With objInfo
        If Not (TrackSetting.Equals(.TrackSetting)) Then
          Return False
        ElseIf Not (TrackCounter.Equals(.TrackCounter)) Then
          Return False
        ElseIf Not (ExecuteCounterClear.Equals(.ExecuteCounterClear)) Then
          Return False
        End If
      End With
      Return True
    End Function

    ''' <summary>初期状態の設定を行う</summary>
    ''' <remarks>new演算子で生成された時の状態へクリアする</remarks>
    Public Sub SetDefault()

      ' The existing TrackSetting and TrackCounter objects are reset in place rather than
      ' replaced, so references obtained from those properties earlier still point to the reset
      ' objects. The other fields get the same values as their initializers.
      myTrackSetting.SetDefault()
      myTrackCounter.SetDefault()
      myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
      myExecuteCounterClear = CStr(False)
      myIsDisplay = True

    End Sub

    ''' <summary>エントリー状態かを通知する</summary>
    ''' <returns>true: Entry状態である, false: Entry状態でない</returns>
    ''' <remarks>エントリー状態とは、追加修正削除登録済みのいずれか</remarks>
    Public Function IsEntry() As Boolean
      Dim bRet As Boolean
      ' NotRegistered, the default, and both error states fall to Case Else, so a freshly created
      ' or SetDefault-reset entry is not an entry. Including Registered is what separates this
      ' from IsEdited.
      Select Case myEditFlag
        Case Common.CEnumDefine.EEditFlag.Modified, _
             Common.CEnumDefine.EEditFlag.Appended, _
             Common.CEnumDefine.EEditFlag.Deleted, _
             Common.CEnumDefine.EEditFlag.Registered
          ' 追加      ：Appended
          ' 修正      ：Modified
          ' 削除      ：Deleted
          ' 登録済み  ：Registered
          bRet = True
        Case Else
          bRet = False
      End Select

      Return bRet
    End Function

    ''' <summary>編集状態かを通知する</summary>
    ''' <returns>true: 編集状態である, false: 編集状態でない</returns>
    Public Function IsEdited() As Boolean
      Dim bRet As Boolean
      ' This is the IsEntry set minus Registered: a saved, unchanged entry is not edited, while
      ' Appended, Modified and Deleted are.
      Select Case myEditFlag
        Case Common.CEnumDefine.EEditFlag.Modified, _
             Common.CEnumDefine.EEditFlag.Appended, _
             Common.CEnumDefine.EEditFlag.Deleted
          ' 追加      ：Appended
          ' 修正      ：Modified
          ' 削除      ：Deleted
          bRet = True
        Case Else
          bRet = False
      End Select

      Return bRet
    End Function

    ''' <summary>Error状態かを通知する</summary>
    ''' <returns>true: Error状態である, false: Error状態でない</returns>
    Public Function IsError() As Boolean
      Dim bRet As Boolean
      ' OnErrorDuplicate counts as an error as well as OnError; every other state, NotRegistered
      ' included, returns False.
      Select Case myEditFlag
        Case Common.CEnumDefine.EEditFlag.OnError, _
             Common.CEnumDefine.EEditFlag.OnErrorDuplicate
          ' エラー中：OnError
          bRet = True
        Case Else
          bRet = False
      End Select

      Return bRet
    End Function


    ''' <summary>
    ''' Returns True only for Deleted; a Deleted entry still counts for IsEntry, IsEdited and
    ''' IsExist.
    ''' </summary>
    Public Function IsDeleted() As Boolean
      Select Case myEditFlag
        Case Common.CEnumDefine.EEditFlag.Deleted
          Return True
        Case Else
          Return False
      End Select
    End Function


    Public Function IsExist() As Boolean

      ' Or evaluates both calls. The result is True for Appended, Modified, Deleted, Registered,
      ' OnError and OnErrorDuplicate, and False for NotRegistered and any other EditFlag value.
      Dim bRet As Boolean = Me.IsEntry Or Me.IsError

      Return bRet

    End Function

    ''' <summary>カウンタクリア実行要求フラグ(true:カウンタクリア実行要求あり,false:なし)</summary>
    ''' <value>カウンタクリア実行要求フラグ</value>
    ''' <returns>カウンタクリア実行要求フラグ</returns>
    <XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
      Get
        ' CBool parses the stored text, so "True" and "False", the forms CStr(Boolean) writes,
        ' read back correctly, while text that is neither a Boolean nor a number raises
        ' InvalidCastException. XmlIgnore leaves ExecuteCounterClear as the only serialized form
        ' of this flag.
        Return CBool(myExecuteCounterClear)
      End Get
      Set(ByVal value As Boolean)
        myExecuteCounterClear = CStr(value)
      End Set
    End Property

    ''' <summary>App　Only表示対象かを取得する</summary>
    ''' <returns>true:表示,false:非表示</returns>
    <XmlIgnore()> _
    Public Property IsDisplayValue() As Boolean
      Get
        Return myIsDisplay
      End Get
      Set(ByVal value As Boolean)
        myIsDisplay = value
      End Set
    End Property
#End Region

#Region "<<データパッケージ用メソッドの定義>>"

    ''' <summary>
    ''' データ項目名を管理するためのコレクション
    ''' </summary>
    Private Shared m_PackageDataName As Specialized.StringCollection
    ''' <summary>
    ''' Runs once before the type is first used. The order in which names are added here is the
    ''' header column order, and GetPackageDataRecord must append its values in the same order; 29
    ''' names are added, matching the 29 values that method writes.
    ''' </summary>
    Shared Sub New()
      m_PackageDataName = New Specialized.StringCollection()
      ' 以降に作成するパッケージデータの項目名を追加していく

      ' 中通No
      m_PackageDataName.Add("TrackNo")
      '中通種類
      m_PackageDataName.Add("TrackType")
      ' 中通名称
      m_PackageDataName.Add("TrackName")
      ' 中通情報
      m_PackageDataName.Add("TrackInfo")
      ' パスワード
      m_PackageDataName.Add("TrackPassword")
      ' トータル印刷枚数
      m_PackageDataName.Add("TotalPrintLimitOn")
      m_PackageDataName.Add("TotalPrintLimit")
      ' ボックス保存枚数
      m_PackageDataName.Add("BoxNumberLimitOn")
      m_PackageDataName.Add("BoxNumberLimit")
      ' モノクロ印刷枚数
      m_PackageDataName.Add("BwPrintLimitOn")
      m_PackageDataName.Add("BwPrintPrint")
      m_PackageDataName.Add("BwPrintLimit")
      ' カラー印刷枚数
      m_PackageDataName.Add("ColorPrintLimitOn")
      m_PackageDataName.Add("ColorPrintPrint")
      m_PackageDataName.Add("ColorPrintLimit")
      ' カラー送信枚数
      m_PackageDataName.Add("ColorSend")
      ' アカウント停止
      m_PackageDataName.Add("AccountStop")
      ' ダイアログ表示フラグ
      m_PackageDataName.Add("CreateConditionAuto")
      ' ICカード設定変更時のパスワードOFF有無追加時に登録情報に　パスワード有無情報を追加
      m_PackageDataName.Add("ChangePassFlg")

      ' 機能制限設定
      m_PackageDataName.Add("FunctionLimitPrint")
      m_PackageDataName.Add("FunctionLimitPrintSend")
      m_PackageDataName.Add("FunctionLimitScan")
      m_PackageDataName.Add("FunctionLimitCopy")
      m_PackageDataName.Add("FunctionLimitFaxSend")

      ' パターン制限設定
      m_PackageDataName.Add("CopyCustomPatternEnable")
      m_PackageDataName.Add("CopyCustomPatternCustomPattern")
      m_PackageDataName.Add("ScanCustomPatternEnable")
      m_PackageDataName.Add("ScanCustomPatternCustomPattern")

      'Boxオペレーション
      m_PackageDataName.Add("BoxOperation")

    End Sub

    ''' <summary>
    ''' 以下のフォーマットに対応した文字列を返す
    ''' "[ItemName][Tab][ItemName][Tab][ItemName]"
    ''' </summary>
    ''' <returns> タブ区切りの文字列 </returns>
    Public Shared Function GetPackageHeader() As String

      Dim Builder As New System.Text.StringBuilder

      ' Every name except the last gets a trailing tab, so 29 names produce 28 tabs and no tab at
      ' the end, the same layout as a data row.
      For i As Integer = 0 To m_PackageDataName.Count - 2
        ' ヘッダー項目名連結（Tab区切り）
        Builder.Append(m_PackageDataName(i) & vbTab)
      Next

      '最終項目名のみタブを入れずに連結
      Builder.Append(m_PackageDataName(m_PackageDataName.Count - 1))

      Return Builder.ToString

    End Function

    ''' <summary>
    ''' 以下のフォーマットに対応した文字列を返す
    ''' "[ItemValue][Tab][ItemValue][Tab][ItemValue]"
    ''' </summary>
    ''' <returns> タブ区切りの文字列 </returns>
    Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String

      ' IsAppend fills the CreateConditionAuto column and defaults to False. Each value is
      ' appended with a trailing tab except the final BoxOperation column.
      Dim Builder As New System.Text.StringBuilder

      ' 中通No
      Builder.Append(TrackSetting.TrackID & vbTab)
      ' 中通情報の種類
      Builder.Append(TrackSetting.TrackType & vbTab)
      ' 中通名称
      Builder.Append(TrackSetting.TrackName & vbTab)
      ' 中通情報
      Builder.Append(TrackSetting.TrackInfo & vbTab)
      ' 中通パスワード
      Builder.Append(TrackSetting.TrackPassword & vbTab)
      ' トータル印刷枚数
      Builder.Append(TrackSetting.TotalPrint.LimitOn & vbTab)
      Builder.Append(TrackSetting.TotalPrint.Limit & vbTab)
      ' ボックス保存枚数
      Builder.Append(TrackSetting.BoxNumberLimit.LimitOn & vbTab)
      Builder.Append(TrackSetting.BoxNumberLimit.Limit & vbTab)
      ' モノクロ印刷枚数
      Builder.Append(TrackSetting.BwPrint.LimitOn & vbTab)
      Builder.Append(TrackSetting.BwPrint.Print & vbTab)
      Builder.Append(TrackSetting.BwPrint.Limit & vbTab)
      ' カラー印刷枚数
      Builder.Append(TrackSetting.ColorPrint.LimitOn & vbTab)
      Builder.Append(TrackSetting.ColorPrint.Print & vbTab)
      Builder.Append(TrackSetting.ColorPrint.Limit & vbTab)
      ' カラー送信枚数
      Builder.Append(TrackSetting.ColorSend.Send & vbTab)
      ' アカウント停止
      Builder.Append(TrackSetting.AccountStop & vbTab)
      ' ダイアログ表示フラグ
      Builder.Append(IsAppend.ToString & vbTab)
      ' ICカード設定変更時のパスワードOFF有無追加時に登録情報に　パスワード有無情報を追加
      If TrackSetting.TrackPassword Is Nothing Then
        ' パスワード無し
        Builder.Append(Boolean.FalseString)
      Else
        ' パスワード有り
        Builder.Append(Boolean.TrueString)
      End If
      ' This tab is appended separately because neither branch above adds one. The branch tests
      ' only Is Nothing, so any password string, even an empty one, writes True in the
      ' ChangePassFlg column.
      Builder.Append(vbTab)


      ' 機能制限設定
      Builder.Append(TrackSetting.FunctionLimit.EnablePrint2 & vbTab)
      Builder.Append(TrackSetting.FunctionLimit.EnablePrintSend2 & vbTab)
      Builder.Append(TrackSetting.FunctionLimit.EnableScan2 & vbTab)
      Builder.Append(TrackSetting.FunctionLimit.EnableCopy2 & vbTab)
      Builder.Append(TrackSetting.FunctionLimit.EnableFaxSend2 & vbTab)

      ' パターン制限設定
      ' コピー
      Builder.Append(TrackSetting.CopyCustomPattern.Enable & vbTab)
      ' パターン有効の時のみカスタムパターンを出力
      If TrackSetting.CopyCustomPattern.IsEnable Then
        ' When the pattern is disabled, the Else branch still writes a bare tab, leaving the
        ' CustomPattern column empty so that later columns keep their positions.
        Builder.Append(TrackSetting.CopyCustomPattern.CustomPattern & vbTab)
      Else
        Builder.Append(vbTab)
      End If
      ' 送信 スキャン
      Builder.Append(TrackSetting.ScanCustomPattern.Enable & vbTab)
      ' パターン有効の時のみカスタムパターンを出力
      If TrackSetting.ScanCustomPattern.IsEnable Then
        Builder.Append(TrackSetting.ScanCustomPattern.CustomPattern & vbTab)
      Else
        Builder.Append(vbTab)
      End If


      'Boxオペレーション
      If String.IsNullOrEmpty(TrackSetting.BoxOperation) OrElse TrackSetting.BoxOperation = "Public" Then
        ' Nothing, an empty string or exactly "Public" writes Public; any other text, for example
        ' "Private" or a lower-case "public", writes Delete. This last column has no trailing tab.
        Builder.Append("Public")
      Else
        Builder.Append("Delete")
      End If

      Return Builder.ToString

    End Function

#End Region

  End Class

End Namespace
