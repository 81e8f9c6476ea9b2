' Models one track record. CTrackInfo pairs a CTrackSetting and a CTrackCounter with an edit-state
' flag, a counter-clear flag stored as text and a display flag, and CTrackInfoCollection keeps an
' ordered list of these records. Besides Copy, Equals and SetDefault, CTrackInfo renders itself as
' one tab-separated package row. That row's 29 columns follow the header that GetPackageHeader
' builds from a shared name list, which is filled once by the shared constructor. The Is* methods
' classify EditFlag into entry, edited, error and deleted states, and the collection applies these
' checks across its items and finds items by parsed track ID or by exact name. The collection also
' implements ICopyPastable by routing Clone through Copy and reporting Count and a fixed version
' key.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter

Namespace UserAuth
<XmlType(TypeName:="TrackInfo")> _
Public Class CTrackInfo

    ''' <summary>
    ''' Starts True, the same value SetDefault restores. It is reachable only through
    ''' IsDisplayValue, which is XmlIgnore, so it never appears in XML.
    ''' </summary>
    Private myIsDisplay As Boolean = True
    Private myTrackSetting As CTrackSetting = New CTrackSetting
    Private myTrackCounter As CTrackCounter = New CTrackCounter
    ''' <summary>
    ''' NotRegistered is outside every case list in the Is* methods, so a new item reports no entry,
    ''' edit, error or deletion.
    ''' </summary>
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
    ''' <summary>
    ''' Kept as the text "True" or "False" so that it serializes through ExecuteCounterClear, while
    ''' IsExecuteCounterClear offers the Boolean view of the same field.
    ''' </summary>
    Private myExecuteCounterClear As String = Boolean.FalseString

    Public Property TrackSetting() As CTrackSetting
        Get
            Return myTrackSetting
        End Get
        Set(ByVal value As CTrackSetting)
            myTrackSetting = value
        End Set
    End Property

    Public Property TrackCounter() As CTrackCounter
        Get
            Return myTrackCounter
        End Get
        Set(ByVal value As CTrackCounter)
            myTrackCounter = value
        End Set
    End Property

    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal value As CEnumDefine.EEditFlag)
            myEditFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any string, but IsExecuteCounterClear later converts the value with CBool, so only
    ''' text CBool accepts can be read back as a Boolean.
    ''' </summary>
    Public Property ExecuteCounterClear() As String
        Get
            Return myExecuteCounterClear
        End Get
        Set(ByVal value As String)
            myExecuteCounterClear = value
        End Set
    End Property

    '========================================================================
    '= 機能： オブジェクトのコピーを返す
    '========================================================================
    Public Function Copy() As CTrackInfo
        ' Every field is carried over, including EditFlag and the display flag. The setting and
        ' counter objects are copied through their own Copy methods.
        Dim inst As CTrackInfo = New CTrackInfo
        With inst
            .TrackSetting = Me.TrackSetting.Copy
            .TrackCounter = Me.TrackCounter.Copy
            .EditFlag = Me.EditFlag
            .ExecuteCounterClear = Me.ExecuteCounterClear
            .IsDisplayValue = Me.IsDisplayValue
        End With
        Return inst
    End Function

    '========================================================================
    '= 機能： オブジェクトの比較を行う
    '========================================================================
    Public Overloads Function Equals(ByVal objInfo As CTrackInfo) As Boolean
        ' Only TrackSetting, TrackCounter and ExecuteCounterClear are compared, so an item flagged
        ' Deleted still equals an unflagged copy holding the same data. The flag text is compared
        ' ordinally: "True" and "true" differ.
        Dim iSrc As CTrackInfo = objInfo

        If Not Me.TrackSetting.Equals(iSrc.TrackSetting) Then Return False
        If Not Me.TrackCounter.Equals(iSrc.TrackCounter) Then Return False
        If Not Me.ExecuteCounterClear.Equals(iSrc.ExecuteCounterClear) Then Return False
        Return True
    End Function

    '========================================================================
    '= 機能： オブジェクトのデフォルト値をセットする
    '========================================================================
    Public Sub SetDefault()
        ' Calls SetDefault on the existing setting and counter instances instead of replacing
        ' them. The remaining fields get the same values as their initializers.
        myTrackSetting.SetDefault()
        myTrackCounter.SetDefault()
        myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        myExecuteCounterClear = Boolean.FalseString
        myIsDisplay = True
    End Sub

#Region " Package Setting "
    ''' <summary>
    ''' Shared by all instances. The order of the names defines the header columns and must match
    ''' the order of the appends in GetPackageDataRecord.
    ''' </summary>
    Private Shared m_PackageDataName As New System.Collections.Specialized.StringCollection

    ''' <summary>
    ''' Runs once, before the type is first used, and adds 29 column names. Adding or moving a name
    ''' requires the same change in GetPackageDataRecord.
    ''' </summary>
    Shared Sub New()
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

    '========================================================================
    '= 機能： パッケージのヘッダー行を取得する
    '========================================================================
    '= 戻り値： パッケージのヘッダー行(String)
    '========================================================================
    Public Shared Function GetPackageHeader() As String
        With New System.Text.StringBuilder
            ' The loop stops at Count-2 so that every name except the last gets a trailing tab;
            ' for the names A, B, C the result is "A<tab>B<tab>C". This relies on the list never
            ' being empty, which the shared constructor guarantees.
            For i As Integer = 0 To m_PackageDataName.Count - 2 Step 1
                .Append(m_PackageDataName.Item(i) + vbTab)
            Next
            .Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            Return .ToString
        End With
    End Function

    '========================================================================
    '= 機能： オブジェクトをパッケージのデータ行(String)に変換する
    '========================================================================
    '= 戻り値： パッケージのデータ行(String)
    '========================================================================
    Public Function GetPackageDataRecord(Optional ByVal IsAppend As Boolean = False) As String
        ' Builds one row with exactly 29 tab-separated values in header order. Every value except
        ' the last is followed by a tab.
        With New System.Text.StringBuilder

            ' The TrackID value fills the column headed TrackNo.
            .Append(Me.TrackSetting.TrackID + vbTab)
            .Append(Me.TrackSetting.TrackType + vbTab)
            .Append(Me.TrackSetting.TrackName + vbTab)
            .Append(Me.TrackSetting.TrackInfo + vbTab)
            .Append(Me.TrackSetting.TrackPassword + vbTab)
            .Append(Me.TrackSetting.TotalPrint.LimitOn + vbTab)
            .Append(Me.TrackSetting.TotalPrint.Limit + vbTab)
            .Append(Me.TrackSetting.BoxNumberLimit.LimitOn + vbTab)
            .Append(Me.TrackSetting.BoxNumberLimit.Limit + vbTab)
            .Append(Me.TrackSetting.BwPrint.LimitOn + vbTab)
            .Append(Me.TrackSetting.BwPrint.Print + vbTab)
            .Append(Me.TrackSetting.BwPrint.Limit + vbTab)
            .Append(Me.TrackSetting.ColorPrint.LimitOn + vbTab)
            .Append(Me.TrackSetting.ColorPrint.Print + vbTab)
            .Append(Me.TrackSetting.ColorPrint.Limit + vbTab)
            .Append(Me.TrackSetting.ColorSend.Send + vbTab)
            .Append(Me.TrackSetting.AccountStop + vbTab)
            ' The CreateConditionAuto column comes from the caller's IsAppend argument rather than
            ' from the object. It defaults to False and is written as "False".
            .Append(IsAppend.ToString + vbTab)
            ' The ChangePassFlg column is "False" only when TrackPassword is Nothing; an
            ' empty-string password still produces "True".
            If Me.TrackSetting.TrackPassword Is Nothing Then
                .Append(Boolean.FalseString)
            Else
                .Append(Boolean.TrueString)
            End If
            .Append(vbTab)
            .Append(Me.TrackSetting.FunctionLimit.EnablePrint2 + vbTab)
            .Append(Me.TrackSetting.FunctionLimit.EnablePrintSend2 + vbTab)
            .Append(Me.TrackSetting.FunctionLimit.EnableScan2 + vbTab)
            .Append(Me.TrackSetting.FunctionLimit.EnableCopy2 + vbTab)
            .Append(Me.TrackSetting.FunctionLimit.EnableFaxSend2 + vbTab)
            .Append(Me.TrackSetting.CopyCustomPattern.Enable + vbTab)
            ' When the pattern is disabled, an empty value plus a tab is still written, so the
            ' later columns keep their positions. The Enable column above is written in either
            ' case.
            If Me.TrackSetting.CopyCustomPattern.IsEnable Then
                .Append(Me.TrackSetting.CopyCustomPattern.CustomPattern + vbTab)
            Else
                .Append(vbTab)
            End If
            .Append(Me.TrackSetting.ScanCustomPattern.Enable + vbTab)
            If Me.TrackSetting.ScanCustomPattern.IsEnable Then
                .Append(Me.TrackSetting.ScanCustomPattern.CustomPattern + vbTab)
            Else
                .Append(vbTab)
            End If
            ' Nothing, "" and "Public" all produce "Public", and any other value, for example
            ' "Private", produces "Delete". As the last column it gets no trailing tab.
            If String.IsNullOrEmpty(Me.TrackSetting.BoxOperation) OrElse Me.TrackSetting.BoxOperation = "Public" Then
                .Append("Public")
            Else
                .Append("Delete")
            End If

            Return .ToString
        End With
    End Function
#End Region

#Region " XML用拡張 "

    '========================================================================
    '= 機能： IsExecuteCounterClearフラグ.
    '========================================================================
    <XmlIgnore()> _
    Public Property IsExecuteCounterClear() As Boolean
        Get
            ' CBool turns "True" or "False" into a Boolean. Text it cannot convert, such as "",
            ' raises InvalidCastException.
            Return CBool(myExecuteCounterClear)
        End Get
        Set(ByVal value As Boolean)
            ' Assigning a Boolean to the String field stores "True" or "False", so the value read
            ' back through ExecuteCounterClear is the same text.
            myExecuteCounterClear = value
        End Set
    End Property

    '2011/12/09 画面入力項目に表示/非表示機能を追加する START
    ''' <summary>
    ''' 表示値の表示・非表示フラグ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>表示・非表示フラグTrue：表示・False：非表示</remarks>
    <XmlIgnore()> _
    Public Property IsDisplayValue() As Boolean
        Get
            ' Because of XmlIgnore, a deserialized object keeps the initializer value True here
            ' whatever the source object held.
            Return myIsDisplay
        End Get
        Set(ByVal value As Boolean)
            myIsDisplay = value
        End Set
    End Property
    '------------------------- END  --------------------------------------

#End Region

#Region " Is Method "

    '========================================================================
    '= 機能： 処理結果フラグが登録済かどうか
    '========================================================================
    Public Function IsEntry() As Boolean
        ' Registered counts as an entry along with the three edit states. NotRegistered and the
        ' error states do not count.
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Appended, _
                 CEnumDefine.EEditFlag.Deleted, _
                 CEnumDefine.EEditFlag.Registered
                '変更,登録,削除,登録済
                Return True
        End Select
        Return False
    End Function

    '========================================================================
    '= 機能： 編集状態にあるかどうか
    '========================================================================
    Public Function IsEdited() As Boolean
        ' Unlike IsEntry, this leaves out Registered, so an item that is registered but unchanged
        ' is an entry that is not edited.
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Modified, _
                 CEnumDefine.EEditFlag.Appended, _
                 CEnumDefine.EEditFlag.Deleted
                '変更,登録,削除
                Return True
        End Select
        Return False
    End Function

    '========================================================================
    '= 機能： 処理結果フラグがエラーかどうか
    '========================================================================
    Public Function IsError() As Boolean
        ' Both error flags count as errors. These flags are outside IsEntry, so an item never
        ' reports both states at once.
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.OnError, _
                 CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
        End Select
        Return False
    End Function

    '========================================================================
    '= 機能： 削除様勅使かどうか
    '========================================================================
    Public Function IsDeleted() As Boolean
        ' True only for Deleted. A deleted item also reports True from IsEntry and IsEdited.
        Select Case Me.myEditFlag
            Case CEnumDefine.EEditFlag.Deleted
                'Deleted(削除
                Return True
        End Select
        Return False
    End Function

    '========================================================================
    '= 機能： データが存在するかどうか
    '========================================================================
    Public Function IsExist() As Boolean
        ' True for any entry or error flag; False for NotRegistered and for any flag value that
        ' neither method lists.
        Return (IsEntry() Or IsError())
    End Function
#End Region

End Class

'<remarks>動的更新処理追加 2008/07/10</remarks>
<XmlType(Namespace:="DataObjectV67.Device.UserAuth")> _
Public Class CTrackInfoCollection
    Inherits CollectionBase
    Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

#Region " コレクション操作メソッド群 "

    '========================================================================
    '= 機能： コレクションにデータを設定する
    '========================================================================
    Default Public Property Item(ByVal index As Integer) As CTrackInfo
        Get
            ' The cast fails only if something other than a CTrackInfo was placed in the list,
            ' which the typed Add, Insert and Item setter prevent.
            Return CType(List(index), CTrackInfo)
        End Get
        Set(ByVal value As CTrackInfo)
            List(index) = value
        End Set
    End Property

    '========================================================================
    '= 機能： コレクションにデータを追加する
    '========================================================================
    Public Function Add(ByVal value As CTrackInfo) As Integer
        ' Assigning to the function name sets the return value, which is the index of the appended
        ' item.
        Add = List.Add(value)
    End Function

    '========================================================================
    '= 機能： コレクション内にデータを検索する
    '========================================================================
    Public Function IndexOf(ByVal value As CTrackInfo) As Integer
        ' IndexOf, Contains and Remove go through the list's Object.Equals(Object) check.
        ' CTrackInfo does not override that method, so items match by reference and a Copy of an
        ' item is not found.
        Return (List.IndexOf(value))
    End Function

    '========================================================================
    '= 機能： コレクションにデータを挿入する
    '========================================================================
    Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
        List.Insert(index, value)
    End Sub

    '========================================================================
    '= 機能： コレクションからデータを削除する
    '========================================================================
    Public Sub Remove(ByVal value As CTrackInfo)
        List.Remove(value)
    End Sub

    '========================================================================
    '= 機能： データがコレクションに存在するか
    '========================================================================
    Public Function Contains(ByVal value As CTrackInfo) As Boolean
        Return (List.Contains(value))
    End Function

    '========================================================================
    '= 機能： コレクションオブジェクトのコピーを返す
    '========================================================================
    Public Function Copy() As CTrackInfoCollection
        ' Returns a new collection of item copies in the same order; an empty source gives an
        ' empty collection.
        Dim instArray As New CTrackInfoCollection

        For i As Integer = 0 To Count - 1 Step 1
            instArray.Add(Item(i).Copy)
        Next

        Return instArray
    End Function

    '========================================================================
    '= 機能： オブジェクトの比較を行う
    '========================================================================
    Public Overloads Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean
        ' A Nothing argument returns False instead of throwing.
        If objInfo Is Nothing Then Return False

        If objInfo.Count <> Me.Count Then Return False

        For i As Integer = 0 To Me.Count - 1 Step 1
            ' Items are compared by position using CTrackInfo.Equals, so EditFlag differences
            ' between matching items do not make the collections unequal.
            If Not objInfo(i).Equals(Me.Item(i)) Then Return False
        Next

        Return True
    End Function

#End Region

#Region " 特殊コレクションメソッド群 "

    '========================================================================
    '= 機能： TrackNoによるプロパティの取得
    '========================================================================
    Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo
        Get
            ' Each TrackID string is parsed with Integer.TryParse and non-numeric IDs are skipped.
            ' "007" matches 7, and the first match in list order is returned.
            For i As Integer = 0 To Count - 1 Step 1
                Dim parsedID As Integer
                If Integer.TryParse(Item(i).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                    Return Item(i)
                End If
            Next

            'カウントでヒットしないとき
            Return Nothing
        End Get
    End Property

    '========================================================================
    '= 機能： TrackNameによるプロパティの取得
    '========================================================================
    Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
        Get
            ' Nothing or "" returns Nothing without scanning. Otherwise the match is exact and
            ' case-sensitive, and the first matching item wins.
            If TrackName Is Nothing OrElse "".Equals(TrackName) Then Return Nothing
            For i As Integer = 0 To Count - 1 Step 1
                If TrackName.Equals(Me.Item(i).TrackSetting.TrackName) Then
                    Return Item(i)
                End If
            Next
            Return Nothing
        End Get
    End Property

    '========================================================================
    '= 機能： 登録済の件数取得
    '========================================================================
    Public Function GetEntryCount() As Integer
        ' Counts only Registered items, unlike IsEntry, which also accepts Modified, Appended and
        ' Deleted; an item that was just appended is not counted here.
        Dim cnt As Integer = 0

        For i As Integer = 0 To Count - 1 Step 1
            If Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                cnt = cnt + 1
            End If
        Next

        Return cnt
    End Function

    '2008/07/10 動的更新処理の追加
    '========================================================================
    '= 機能： 処理結果フラグがエラーかどうか
    '========================================================================
    Public Function IsError() As Boolean
        ' Stops at the first item in an error state; an empty collection returns False.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsError Then
                Return True
            End If
        Next
        Return False
    End Function

    '========================================================================
    '= 機能： 編集状態にあるかどうか
    '========================================================================
    Public Function IsEdited() As Boolean
        ' True as soon as any item is Modified, Appended or Deleted; an empty collection returns
        ' False.
        For i As Integer = 0 To Me.Count - 1
            If Me.Item(i).IsEdited() Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "バージョン管理機能(KeyChange)追加 2012/12/15"

    '========================================================================
    '= 機能： ドメインキーを返す。
    '========================================================================
    Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
        ' A fixed key returned for every instance through ICopyPastable.
        Return "DataObjectV67"
    End Function

    '========================================================================
    '= 機能： オブジェクトのコピーを返す。
    '========================================================================
    Public Shadows Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
        ' Clone delegates to Copy, so callers of the interface receive a CTrackInfoCollection of
        ' copied items.
        Return Copy()
    End Function

    '========================================================================
    '= 機能： シリアライズ用の情報取得。
    '========================================================================
    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
        ' Records only the concrete type and adds no values to the SerializationInfo.
        info.SetType(GetType(CTrackInfoCollection))
    End Sub

    '========================================================================
    '= 機能： 格納しているデータの件数を返す。
    '========================================================================
    Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
        ' Reports the same number as Count.
        Return Me.Count
    End Function

#End Region

End Class
End Namespace
