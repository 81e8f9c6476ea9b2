' Keeps one track entry: settings and counter objects, an edit-state flag read by the state
' checks, a counter-clear flag held as a string, and a display flag. A shared list of sixteen
' column names, built once by the shared constructor, yields the tab-separated header from
' GetPackageHeader, and GetPackageDataRecord writes one entry's values in that column order.
' CTrackInfoCollection wraps CollectionBase for these entries. It adds deep Copy, positional
' Equals, lookups by track ID and name, state scans and a count of registered entries, and serves
' the copy-paste interface through Copy and Count.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Namespace UserAuth
    ''' <summary>
    ''' トラック情報を管理するためのクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), XmlType("TrackInfo")> _
    Public Class CTrackInfo

#Region "Member valiables"
        ''' <summary>
        ''' Both nested objects are created up front, so SetDefault, Copy, Equals and the package
        ''' record can reach into them immediately.
        ''' </summary>
        Private myTrackSetting As New CTrackSetting 'トラック情報設定
        Private myTrackCounter As New CTrackCounter 'トラックカウンター
        ''' <summary>
        ''' Starts as NotRegistered, which none of IsEntry, IsEdited, IsError or IsDeleted accept,
        ''' so a new entry reports False from all four.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' Declared as String but initialized with the Boolean False, which VB converts to the text
        ''' "False". IsExecuteCounterClear converts it back to a Boolean.
        ''' </summary>
        Private myExecuteCounterClear As String = False
        ''' <summary>
        ''' Exposed only through the XmlIgnore property IsDisplayValue. It survives Copy, but XML
        ''' serialization does not write it, and it returns to True on deserialization.
        ''' </summary>
        Private myIsDisplay As Boolean = True   '本体保存の有無

        ''' <summary>
        ''' Shared by every instance and filled once by the shared constructor. Its order defines
        ''' the column order of the package header.
        ''' </summary>
        Private Shared m_PackageDataName As System.Collections.Specialized.StringCollection   'Package用ヘッダー

#End Region

#Region "public member method"


        ''' <summary>
        ''' トラック情報クラスのコンストラクタ
        ''' </summary>
        ''' <remarks>生成時に全て初期化する</remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 複製
        ''' </summary>
        ''' <returns>複製した情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfo
            Dim obj As New CTrackInfo

            With obj
                ' Settings and counter are duplicated through their own Copy. The flags are
                ' assigned directly, including the XmlIgnore display flag.
                .TrackSetting = TrackSetting.Copy
                .TrackCounter = TrackCounter.Copy
                .EditFlag = EditFlag
                .ExecuteCounterClear = ExecuteCounterClear
                .IsDisplayValue = IsDisplayValue
            End With

            Copy = obj

        End Function

        ''' <summary>
        ''' トラック情報を比較する。
        ''' </summary>
        ''' <param name="objInfo">比較対象の設定情報</param>
        ''' <returns>一致すればTrue、異なればFalse</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackInfo) As Boolean

            ' Only the settings, the counter and the counter-clear string are compared. EditFlag
            ' and IsDisplayValue do not affect the result, so two entries that differ only in edit
            ' state count as equal. objInfo must not be Nothing.
            With objInfo
                If Not TrackSetting.Equals(objInfo.TrackSetting) Then
                    Return False
                End If

                If Not TrackCounter.Equals(objInfo.TrackCounter) Then
                    Return False
                End If

                ' This is an ordinal, case-sensitive string comparison, so "True" and "true"
                ' differ even though both convert to the Boolean True.
                If Not ExecuteCounterClear.Equals(objInfo.ExecuteCounterClear) Then
                    Return False
                End If
            End With
            Equals = True
        End Function

        ''' <summary>
        ''' 情報にデフォルト値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the nested objects in place rather than replacing them, then restores the
            ' same flag values the field initializers give.
            myTrackSetting.SetDefault()
            myTrackCounter.SetDefault()
            myEditFlag = EEditFlag.NotRegistered
            ' Assigning False to the String field stores the text "False", matching the
            ' initializer.
            myExecuteCounterClear = False
            myIsDisplay = True

        End Sub

        ''' <summary>
        ''' 登録対象か判別する
        ''' </summary>
        ''' <returns>登録対象：True,それ以外:False</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean

            ' Entry states are the three edit states plus Registered. For example, an entry
            ' flagged Deleted counts as an entry here and also as edited in IsEdited.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 変更対象か判別する
        ''' </summary>
        ''' <returns>変更対象：True,それ以外:False</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Registered is left out here, so an unchanged registered entry counts for IsEntry but
            ' not for IsEdited.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラー対象か判別する
        ''' </summary>
        ''' <returns>エラー対象：True,それ以外:False</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error variants count. The collection's IsError scans its entries with this
            ' method.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 削除対象か判別する
        ''' </summary>
        ''' <returns>削除対象：True,それ以外:False</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 本体に情報が存在するかを判別するファンクション
        ''' </summary>
        ''' <returns>存在する場合はTrue,不在の場合はFasle</returns>
        ''' <remarks>登録対象またはエラー対象の状態をTrueとする</remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls. The result is True for Modified, Appended, Deleted,
            ' Registered, OnError and OnErrorDuplicate, so a Deleted entry still counts as
            ' existing.
            Return IsEntry() Or IsError()
        End Function

#End Region

#Region "public member properties"

        ''' <summary>
        ''' トラック情報設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TrackSetting() As CTrackSetting
            Get
                Return myTrackSetting
            End Get
            Set(ByVal Value As CTrackSetting)
                myTrackSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' トラックカウンター
        ''' </summary>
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
        ''' 編集状態フラグ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' 選択したトラックカウンター再開
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ExecuteCounterClear() As String
            Get
                Return Me.myExecuteCounterClear
            End Get
            Set(ByVal Value As String)
                Me.myExecuteCounterClear = Value
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, where the string ExecuteCounterClear
        ''' carries the value. Reading converts with CType, which accepts "True" or "False" in any
        ''' case as well as numeric text, and throws InvalidCastException for other strings. Writing
        ''' stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsExecuteCounterClear() As Boolean
            Get
                Return CType(Me.myExecuteCounterClear, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myExecuteCounterClear = CType(Value, String)
            End Set
        End Property
        ''' <summary>
        ''' 本体保存の有無
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsDisplayValue() As Boolean
            Get
                Return Me.myIsDisplay
            End Get
            Set(ByVal Value As Boolean)
                Me.myIsDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' パッケージ作成用ヘッダーの初期化
        ''' </summary>
        ''' <remarks></remarks>
        Shared Sub New()
            ' Runs once before the type is first used. The sixteen names added here must stay in
            ' the order in which GetPackageDataRecord writes its fields.
            m_PackageDataName = New System.Collections.Specialized.StringCollection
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

        End Sub

        ''' <summary>
        ''' パッケージ作成用ヘッダー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            Dim record As New System.Text.StringBuilder
            ' Every name except the last is followed by a tab, so sixteen names give fifteen tabs
            ' and no trailing separator. The shared constructor always fills the list, so Count -
            ' 1 is a valid index.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                record.Append(m_PackageDataName.Item(i) & vbTab)
            Next

            record.Append(m_PackageDataName.Item(m_PackageDataName.Count - 1))
            GetPackageHeader = record.ToString
        End Function

        ''' <summary>
        ''' パッケージ作成用ヘッダーに基づいた情報作成メソッド
        ''' </summary>
        ''' <returns>パッケージに基づいたレコード情報</returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            Dim record As New System.Text.StringBuilder
            ' The field order mirrors m_PackageDataName: TrackID goes under the TrackNo column,
            ' and BwPrint.Print and ColorPrint.Print fill BwPrintPrint and ColorPrintPrint.
            record.Append(TrackSetting.TrackID & vbTab)
            record.Append(TrackSetting.TrackType & vbTab)
            record.Append(TrackSetting.TrackName & vbTab)
            record.Append(TrackSetting.TrackInfo & vbTab)
            record.Append(TrackSetting.TrackPassword & vbTab)
            record.Append(TrackSetting.TotalPrint.LimitOn & vbTab)
            record.Append(TrackSetting.TotalPrint.Limit & vbTab)
            record.Append(TrackSetting.BoxNumberLimit.LimitOn & vbTab)
            record.Append(TrackSetting.BoxNumberLimit.Limit & vbTab)
            record.Append(TrackSetting.BwPrint.LimitOn & vbTab)
            record.Append(TrackSetting.BwPrint.Print & vbTab)
            record.Append(TrackSetting.BwPrint.Limit & vbTab)
            record.Append(TrackSetting.ColorPrint.LimitOn & vbTab)
            record.Append(TrackSetting.ColorPrint.Print & vbTab)
            record.Append(TrackSetting.ColorPrint.Limit & vbTab)
            ' The last field has no trailing tab, matching the header's layout of sixteen fields
            ' and fifteen tabs. Non-string members are turned into text by VB's & conversion.
            record.Append(TrackSetting.ColorSend.Send)

            GetPackageDataRecord = record.ToString
        End Function

#End Region
    End Class


    '-----------------------------------------------------------------------------
    '   CTrackInfoCollectionクラス
    '-----------------------------------------------------------------------------
    '=============================================================================
    ''' <summary>
    ''' コレクションクラス
    ''' </summary>
    '=============================================================================
    <Serializable(), XmlType(Namespace:="DataObjectV322.Device.UserAuth")> _
    Public Class CTrackInfoCollection
        Inherits System.Collections.CollectionBase
        Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable

#Region "public member method"
        ''' <summary>
        ''' プロパティ（インデクサ）
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>設定するトラック情報</value>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTrackInfo
            Get
                Item = CType(List.Item(index), CTrackInfo)
            End Get
            Set(ByVal Value As CTrackInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' アイテムの追加
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>戻り値がコレクション内でのインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTrackInfo) As Integer
            ' Returns the zero-based index of the new item, equal to Count before the call.
            Add = (List.Add(value))
        End Function

        ''' <summary>
        ''' アイテムの場所をかえす
        ''' </summary>
        ''' <param name="value">探したいアイテム</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTrackInfo) As Integer
            ' IndexOf, Contains and Remove go through the inner list, which uses Object.Equals.
            ' CTrackInfo does not override that method, so items match by reference, not by the
            ' value comparison in CTrackInfo.Equals.
            IndexOf = (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' インデックス位置にアイテムを挿入
        ''' </summary>
        ''' <param name="index">インデックス位置</param>
        ''' <param name="value">挿入したいアイテム</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTrackInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' アイテムの削除
        ''' </summary>
        ''' <param name="value">消すアイテム</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTrackInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションにアイテムが存在するかチェック
        ''' </summary>
        ''' <param name="value">アイテム</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTrackInfo) As Boolean
            Contains = (List.Contains(value))
        End Function

        ''' <summary>
        ''' 複製処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrackInfoCollection
            ' Builds a new collection in the same order, with each element produced by
            ' CTrackInfo.Copy.
            Dim Obj As New CTrackInfoCollection

            For i As Integer = 0 To Count - 1
                Obj.Add(Me(i).Copy)
            Next
            Copy = Obj
        End Function

        ''' <summary>
        ''' トラックリスト情報を比較する。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>一致すればTrue、異なればFalse</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTrackInfoCollection) As Boolean

            ' A Nothing argument is treated as unequal, and differing counts fail before any
            ' element is compared.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                ' Elements are compared by position through CTrackInfo.Equals. The same entries in
                ' another order are unequal, and edit flags are not part of the test.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Equals = True

        End Function

        ''' <summary>
        ''' トラックIDをキーに情報取得
        ''' </summary>
        ''' <param name="TrackID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackID(ByVal TrackID As Integer) As CTrackInfo

            Get
                ' TrackIDs that do not parse as an Int32 are skipped. The first match in list order wins, and Nothing is returned if
                ' none match.
                For i As Integer = 0 To Count - 1
                    Dim parsedID As Integer
                    If Integer.TryParse(Me(i).TrackSetting.TrackID, parsedID) AndAlso parsedID = TrackID Then
                        Return Me(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' トラック名をキーに情報取得
        ''' </summary>
        ''' <param name="TrackName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByTrackName(ByVal TrackName As String) As CTrackInfo
            Get
                ' Nothing or an empty name returns Nothing at once. Otherwise the first entry
                ' whose TrackName matches exactly, case-sensitive, is returned, or Nothing if none
                ' match.
                If TrackName Is Nothing OrElse "".Equals(TrackName) Then
                    Return Nothing
                End If

                For i As Integer = 0 To Count - 1
                    If TrackName.Equals(Me(i).TrackSetting.TrackName) Then
                        Return Me(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property


        ''' <summary>
        ''' 本体に保持されている情報数を返す
        ''' </summary>
        ''' <returns>情報数</returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim ibReturn As Integer = 0

            For i As Integer = 0 To Count - 1
                ' Only entries flagged Registered are counted; Modified, Appended and Deleted
                ' entries, which IsEntry also accepts, are not. For example, flags Registered,
                ' Modified, Registered give 2.
                If Me(i).EditFlag = EEditFlag.Registered Then
                    ibReturn += 1
                End If
            Next

            GetEntryCount = ibReturn
        End Function

        ''' <summary>
        ''' エラー状態のオブジェクトが存在するかを示す
        ''' </summary>
        ''' <returns>存在する時：Ture、存在しない時：Fasle</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Returns on the first entry in an error state. An empty collection gives False.
            For i As Integer = 0 To Count - 1
                If Me(i).IsError Then
                    Return True
                End If
            Next

            IsError = False
        End Function
        ''' <summary>
        ''' 編集状態のオブジェクトが存在するかを示す
        ''' </summary>
        ''' <returns>存在する時：Ture、存在しない時：Fasle</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Same scan using CTrackInfo.IsEdited, so a collection holding only Registered entries
            ' reports False.
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited Then
                    Return True
                End If
            Next

            IsEdited = False
        End Function
        Public Function VersionKey() As String Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.VersionKey
            ' A fixed key that matches the prefix of this data object set's XML namespace, the
            ' same for every instance.
            Return "DataObjectV322"
        End Function

        ''' <summary>
        ''' Clone用
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.Clone
            ' The interface clone is the deep Copy, returned as Object.
            Return Me.Copy
        End Function
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.GetObjectData
            ' Only the runtime type is recorded; no element data is added to the
            ' SerializationInfo.
            info.SetType(Me.GetType)
        End Sub

        ''' <summary>
        ''' 情報数を示す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements DRADEVIO.bt.psa.v2.DataObject.ICopyPastable.DataCount
            ' Reports the full Count with every edit state included, unlike GetEntryCount.
            Return Me.Count
        End Function

#End Region

    End Class

End Namespace
