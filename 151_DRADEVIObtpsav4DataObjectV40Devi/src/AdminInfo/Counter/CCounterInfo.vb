' Holds a device's counter readings in a form XmlSerializer can write and read. Typed lists hold
' print, copy, total and scan/fax entries, and CDetailCounterInfo groups a size-based list with a
' mode-based list. Each list wraps CollectionBase and offers a typed indexer and Add, which the
' serializer uses to rebuild it. Entries keep their key and count as strings. Every Copy
' duplicates entries one by one in their original order, and every list Equals compares the counts
' first and then compares entries position by position. GetByType uses an enum member's name as
' the key and returns the parsed count of the first matching entry, or -1 when nothing matches.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

    ''' <summary>
    '''  デバイスのカウンター情報を格納するクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

#Region "●プロパティ■"

        ''' <summary>機能別合計</summary>
        Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
            ' モデル　：Prop
            ' 　機能　：機能別合計を取得または設定する
            ' 　引数　：なし
            ' 　戻値　：機能別合計
            ' 処理説明：機能別合計を取得または設定する
            Get
                ' Returns the list object itself and not a copy, so a caller that adds to it
                ' changes this instance.
                Return Me.myBySizeCounterInfoList
            End Get
            Set(ByVal value As CBySizeCounterInfoList)
                ' Copy and Equals call into this list, so it needs to hold an instance, as the
                ' field initializer gives by default.
                Me.myBySizeCounterInfoList = value
            End Set
        End Property

        ''' <summary>定型別合計</summary>
        Public Property ModeCounterInfoList() As CModeCounterInfoList
            Get
                ' Like the size list, this returns the live list object shared with the caller.
                Return Me.myModeCounterInfoList
            End Get
            Set(ByVal value As CModeCounterInfoList)
                Me.myModeCounterInfoList = value
            End Set
        End Property

#End Region

#Region "●変数■"

        ''' <summary>機能別合計</summary>
        Private myBySizeCounterInfoList As New CBySizeCounterInfoList

        ''' <summary>定型別合計</summary>
        Private myModeCounterInfoList As New CModeCounterInfoList

#End Region

#Region "●コンストラクター■"

#End Region

#Region "●メソッド■"

        ''' <summary>
        ''' インスタンスのコピーを作成します
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo
            ' モデル　：メソッド
            ' 　機能　：インスタンスのコピーを作成する
            ' 　引数　：なし
            ' 　戻値　：インスタンスのコピー
            ' 処理説明：インスタンスのコピーを生成します

            ' インスタンスの生成と代入
            Copy = New CDetailCounterInfo()
            ' Copy here is the function's implicit return variable and not a recursive call. The
            ' With block fills the new instance, and the function returns it when it ends.
            With Copy
                ' 機能別合計
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                ' 定型別合計
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With
        End Function

        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' モデル　：メソッド
            ' 　機能　：オブジェクトの等価性を評価する
            ' 　引数　：CDetailCounterInfo型
            ' 　戻値　：True：等しい、False：等しくない
            ' 処理説明：引数のオブジェクトが等しいかを調べる

            Dim objInfoBuf As CDetailCounterInfo

            ' This only aliases the argument. Both checks below read its lists directly, so the
            ' argument must be an instance.
            objInfoBuf = objInfo

            ' 機能別合計
            If Not Me.BySizeCounterInfoList.Equals(objInfoBuf.BySizeCounterInfoList) Then Return False
            ' 定型別合計
            If Not Me.ModeCounterInfoList.Equals(objInfoBuf.ModeCounterInfoList) Then Return False

            ' Reached only when both the size list and the mode list compared equal entry by
            ' entry.
            Return True
        End Function

#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（印刷）を保持するコレクションクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "■プロパティ■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インデックスを指定してアイテムを取得します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Default Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                ' The index must lie between 0 and Count minus 1, or the underlying list raises
                ' ArgumentOutOfRangeException. The typed Add, Insert and setter only take
                ' CPrintCounterInfo, so entries stored through them always cast.
                Item = CType(Me.List(index), CPrintCounterInfo)
            End Get
            Set(ByVal value As CPrintCounterInfo)
                ' Replaces the entry in place without changing Count. CollectionBase validates the
                ' value, so Nothing is rejected with ArgumentNullException.
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "■メソッド■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' アイテムを追加します
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>追加したアイテムが格納されているインデックス</returns>
        '------------------------------------------------------------------------------
        Public Function Add(ByVal value As CPrintCounterInfo) As Integer
            ' Appends the entry and returns its position, which is Count minus 1 after the add.
            ' XmlSerializer relies on this method and the typed indexer to rebuild the list when
            ' reading XML.
            Return Me.List.Add(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているインデックスを取得します
        ''' </summary>
        ''' <param name="value">インデックスを取得するオブジェクト</param>
        ''' <returns>インデックス</returns>
        '------------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            ' The lookup goes through Object.Equals, which the typed Equals on the entry does not
            ' override. A match therefore means the same instance, and an entry with equal Type
            ' and Count is reported as -1.
            Return Me.List.IndexOf(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを挿入します
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            ' Valid positions run from 0 to Count. Inserting at Count appends, and each later
            ' entry moves up by one.
            Me.List.Insert(index, value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CPrintCounterInfo)
            ' Removes the entry that is the same instance. Removing an equal-valued copy therefore
            ' finds nothing, and CollectionBase then raises ArgumentException.
            Me.List.Remove(value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているかを調べます
        ''' </summary>
        ''' <param name="value">調べるオブジェクト</param>
        ''' <returns>存在すればTrue、存在しなければFalse</returns>
        '------------------------------------------------------------------------------
        Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            ' Uses the same same-instance matching as IndexOf.
            Return Me.List.Contains(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CPrintCounterInfoList
            ' Each entry is copied through its own Copy and added in the same order. The result
            ' keeps every position and shares no entry object with this list, and an empty list
            ' gives a new empty list.
            Dim rtn As New CPrintCounterInfoList
            For intLpc As Integer = 0 To Me.Count - 1
                rtn.Add(Me.Item(intLpc).Copy)
            Next
            Return rtn
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            ' A Nothing argument is never equal. Two empty lists are equal, because the loop below
            ' never runs.
            If objInfo Is Nothing Then Return False
            '個数
            If objInfo.Count <> Me.Count Then Return False
            '各用紙情報の比較
            For intLpc As Integer = 0 To Me.Count - 1
                ' Calls the argument's entry Equals with this list's entry at the same index. The
                ' same entries in a different order are therefore unequal, and the first mismatch
                ' ends the loop.
                If objInfo.Item(intLpc).Equals(Me.Item(intLpc)) = False Then Return False
            Next
            'すべてを満たす場合はTrue
            Return True
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター情報（印刷）種別を取得します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            ' The enum member's name is the key, so ETotalPrintCounterType.FullColorLarge gives
            ' the string FullColorLarge. Entries must carry that exact text in Type, and the
            ' enum's numeric values play no part here.
            Dim strType As String = _Type.ToString
            For intLpc As Integer = 0 To Me.Count - 1
                ' String.Equals is ordinal and case-sensitive, so fullcolorlarge would not match.
                ' When several entries share a Type, the first one wins.
                If Me.Item(intLpc).Type.Equals(strType) Then
                    ' The count is stored as text and parsed here with the current culture. It
                    ' must be an integer within Int64 range: 12345 returns 12345, while an empty
                    ' or non-numeric Count raises FormatException.
                    Return Convert.ToInt64(Me.Item(intLpc).Count)
                End If
            Next
            ' -1 signals that no entry had the requested Type, which also covers an empty list.
            Return -1
        End Function

#End Region

#Region "■列挙型■"

        ''' <summary>
        ''' GetByType matches members by name, so renaming a member changes which Type text it
        ''' finds. Renumbering a member has no effect on lookups.
        ''' </summary>
        Public Enum ETotalPrintCounterType '合計（印刷）
            BwTotal = 0                '総枚数(白黒）
            FullColorTotal = 1         '総枚数(フルカラー)
            BiColorTotal = 2           '総枚数(２色カラー)
            Total = 3                     '総面数・延べ枚数
            BwLarge = 4                   'A3/Ledger・延べ枚数(白黒)
            FullColorLarge = 5            'A3/Ledger・延べ枚数(フルカラー)
            BiColorLarge = 6                 'A3/Ledger・延べ枚数(２色カラー)
        End Enum

#End Region

    End Class


    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（コピー）を保持するコレクションクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "■プロパティ■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インデックスを指定してアイテムを取得します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Default Property Item(ByVal index As Integer) As CCopyCounterInfo
            Get
                ' Indexes outside 0 to Count minus 1 raise ArgumentOutOfRangeException from the
                ' underlying list.
                Item = CType(Me.List(index), CCopyCounterInfo)
            End Get
            Set(ByVal value As CCopyCounterInfo)
                ' Replaces the entry at that position. Nothing is refused by CollectionBase
                ' validation, so stored entries are never Nothing.
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "■メソッド■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' アイテムを追加します
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>追加したアイテムが格納されているインデックス</returns>
        '------------------------------------------------------------------------------
        Public Function Add(ByVal value As CCopyCounterInfo) As Integer
            ' Duplicate Type values are not checked, so two entries may share a key, and GetByType
            ' returns the first of them.
            Return Me.List.Add(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているインデックスを取得します
        ''' </summary>
        ''' <param name="value">インデックスを取得するオブジェクト</param>
        ''' <returns>インデックス</returns>
        '------------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
            ' Returns the position of this very instance, or -1. A copy made by Copy is a
            ' different instance and is not found.
            Return Me.List.IndexOf(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを挿入します
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
            ' An index below 0 or above Count raises ArgumentOutOfRangeException, and nothing is
            ' inserted.
            Me.List.Insert(index, value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CCopyCounterInfo)
            ' Same-instance removal, as in the other lists. A value that is not present raises
            ' ArgumentException.
            Me.List.Remove(value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているかを調べます
        ''' </summary>
        ''' <param name="value">調べるオブジェクト</param>
        ''' <returns>存在すればTrue、存在しなければFalse</returns>
        '------------------------------------------------------------------------------
        Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CCopyCounterInfoList
            ' Because every entry is copied, changing an entry's Count in the result leaves the
            ' original entry unchanged.
            Dim rtn As New CCopyCounterInfoList
            For intLpc As Integer = 0 To Me.Count - 1
                rtn.Add(Me.Item(intLpc).Copy)
            Next
            Return rtn
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            ' Rejects Nothing before any member is read.
            If objInfo Is Nothing Then Return False
            '個数
            If objInfo.Count <> Me.Count Then Return False
            '各情報の比較
            For intLpc As Integer = 0 To Me.Count - 1
                ' The count check above guarantees both lists have the same length, so indexing
                ' objInfo here cannot run past its end.
                If objInfo.Item(intLpc).Equals(Me.Item(intLpc)) = False Then Return False
            Next
            'すべてを満たす場合はTrue
            Return True
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター情報（コピー）種別を取得します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' Key example: MonoColorLarge gives the string MonoColorLarge. BiColorTotal is 2 in
            ' the print enum but 3 here, which does not matter because only the name is compared.
            Dim strType As String = _Type.ToString
            For intLpc As Integer = 0 To Me.Count - 1
                If Me.Item(intLpc).Type.Equals(strType) Then
                    ' Leading zeros parse away, so an entry with Type BwTotal and Count 0042
                    ' returns 42.
                    Return Convert.ToInt64(Me.Item(intLpc).Count)
                End If
            Next
            ' No entry carried the requested name.
            Return -1
        End Function

#End Region

#Region "■列挙型■"

        ''' <summary>
        ''' Only the member names reach GetByType. The explicit values number the members 0 through
        ''' 8 in declaration order.
        ''' </summary>
        Public Enum ETotalCopyCounterType '合計（コピー）
            BwTotal = 0
            FullColorTotal = 1
            MonoColorTotal = 2
            BiColorTotal = 3

            Total = 4
            BwLarge = 5
            FullColorLarge = 6
            MonoColorLarge = 7
            BiColorLarge = 8
        End Enum

#End Region

    End Class


    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（合計）を保持するコレクションクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "■プロパティ■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インデックスを指定してアイテムを取得します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Default Property Item(ByVal index As Integer) As CTotalCounterInfo
            Get
                ' The typed cast gives callers a CTotalCounterInfo without their own conversion.
                ' The index range is 0 to Count minus 1.
                Item = CType(Me.List(index), CTotalCounterInfo)
            End Get
            Set(ByVal value As CTotalCounterInfo)
                ' Overwrites the slot and leaves Count unchanged. CollectionBase refuses Nothing.
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "■メソッド■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' アイテムを追加します
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>追加したアイテムが格納されているインデックス</returns>
        '------------------------------------------------------------------------------
        Public Function Add(ByVal value As CTotalCounterInfo) As Integer
            ' The returned value is the new entry's position, so the first Add on an empty list
            ' returns 0.
            Return Me.List.Add(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているインデックスを取得します
        ''' </summary>
        ''' <param name="value">インデックスを取得するオブジェクト</param>
        ''' <returns>インデックス</returns>
        '------------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
            ' Finds only the same instance, since the entry's typed Equals is not the one the
            ' underlying list calls.
            Return Me.List.IndexOf(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを挿入します
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
            ' Shifts the entry at index and every later entry one place toward the end.
            Me.List.Insert(index, value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CTotalCounterInfo)
            ' The value must be the stored instance itself, otherwise CollectionBase raises
            ' ArgumentException.
            Me.List.Remove(value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているかを調べます
        ''' </summary>
        ''' <param name="value">調べるオブジェクト</param>
        ''' <returns>存在すればTrue、存在しなければFalse</returns>
        '------------------------------------------------------------------------------
        Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
            ' True only when this exact object is stored. An equal-valued copy returns False.
            Return Me.List.Contains(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CTotalCounterInfoList
            ' Builds a fresh list in the original order from per-entry copies, so the two lists
            ' can be edited independently.
            Dim rtn As New CTotalCounterInfoList
            For intLpc As Integer = 0 To Me.Count - 1
                rtn.Add(Me.Item(intLpc).Copy)
            Next
            Return rtn
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            ' Nothing never equals a list, even an empty one.
            If objInfo Is Nothing Then Return False
            '個数
            If objInfo.Count <> Me.Count Then Return False
            '各情報の比較
            For intLpc As Integer = 0 To Me.Count - 1
                ' Order matters: two lists holding the same totals in a different sequence compare
                ' as unequal.
                If objInfo.Item(intLpc).Equals(Me.Item(intLpc)) = False Then Return False
            Next
            'すべてを満たす場合はTrue
            Return True
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター情報（合計）種別を取得します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            ' ETotalCounterType2.DuplexTotal becomes the text DuplexTotal, and that text is
            ' compared with each entry's Type.
            Dim strType As String = _Type.ToString
            For intLpc As Integer = 0 To Me.Count - 1
                ' An exact ordinal match is required, so a Type with trailing spaces or different
                ' letter case is skipped.
                If Me.Item(intLpc).Type.Equals(strType) Then
                    ' Count must parse as a whole number in Int64 range. An empty string raises
                    ' FormatException here.
                    Return Convert.ToInt64(Me.Item(intLpc).Count)
                End If
            Next
            ' A result of -1 means the requested total is not present in this list.
            Return -1
        End Function

#End Region

#Region "■列挙型■"


        ''' <summary>
        ''' カウンター情報（合計）種別
        ''' カラー複合機ID端末より
        ''' </summary>
        Public Enum ETotalCounterType2 As Integer
            ''' <summary>
            ''' The underlying type is declared as Integer. Lookups use the member names, such as
            ''' Total or TotalLarge, and not these numbers.
            ''' </summary>
            Total = 0           '総面数（片面・片面）
            DuplexTotal = 1       '総面数（片面・両面）
            Document = 2         '総面数（コピー、プリント、FaxTx、ScanTx）
            Paper = 3            '総枚数
            TotalLarge = 4       '総面数（A3/Ledger）
        End Enum

#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（ScanFax）を保持するコレクションクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "■プロパティ■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インデックスを指定してアイテムを取得します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Default Property Item(ByVal index As Integer) As CScanFaxCounterInfo
            Get
                ' The underlying list raises ArgumentOutOfRangeException for an index outside 0 to
                ' Count minus 1.
                Item = CType(Me.List(index), CScanFaxCounterInfo)
            End Get
            Set(ByVal value As CScanFaxCounterInfo)
                ' Assigning Nothing is refused by CollectionBase, so the loops in Copy and Equals
                ' always reach a real entry.
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "■メソッド■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' アイテムを追加します
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>追加したアイテムが格納されているインデックス</returns>
        '------------------------------------------------------------------------------
        Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
            ' Appends without checking for a duplicate Type, and returns the index where the entry
            ' now sits.
            Return Me.List.Add(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているインデックスを取得します
        ''' </summary>
        ''' <param name="value">インデックスを取得するオブジェクト</param>
        ''' <returns>インデックス</returns>
        '------------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
            ' Matches by reference, so only the stored object itself gives a non-negative result.
            Return Me.List.IndexOf(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを挿入します
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
            ' Positions 0 to Count are accepted, and Count means append.
            Me.List.Insert(index, value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CScanFaxCounterInfo)
            ' Removal needs the stored instance. Any other object, even an equal-valued one,
            ' causes ArgumentException.
            Me.List.Remove(value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているかを調べます
        ''' </summary>
        ''' <param name="value">調べるオブジェクト</param>
        ''' <returns>存在すればTrue、存在しなければFalse</returns>
        '------------------------------------------------------------------------------
        Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
            ' Follows the same reference matching as IndexOf.
            Return Me.List.Contains(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CScanFaxCounterInfoList
            ' Entries are duplicated one by one in order, so the copy's indexes line up with this
            ' list's indexes.
            Dim rtn As New CScanFaxCounterInfoList
            For intLpc As Integer = 0 To Me.Count - 1
                rtn.Add(Me.Item(intLpc).Copy)
            Next
            Return rtn
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            ' Nothing compares unequal, and two empty lists compare equal.
            If objInfo Is Nothing Then Return False
            '個数
            If objInfo.Count <> Me.Count Then Return False
            '各用紙情報の比較
            For intLpc As Integer = 0 To Me.Count - 1
                ' Entries are paired strictly by index, and the loop stops at the first pair whose
                ' Type or Count text differs.
                If objInfo.Item(intLpc).Equals(Me.Item(intLpc)) = False Then Return False
            Next
            'すべてを満たす場合はTrue
            Return True
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター情報（ScanFax）種別を取得します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            ' For example, ETotalScanFaxCounterType.FaxReceive gives the key FaxReceive, which
            ' must appear exactly in an entry's Type.
            Dim strType As String = _Type.ToString
            For intLpc As Integer = 0 To Me.Count - 1
                If Me.Item(intLpc).Type.Equals(strType) Then
                    ' Parses the text count with the current culture. Only the first matching
                    ' entry is read.
                    Return Convert.ToInt64(Me.Item(intLpc).Count)
                End If
            Next
            ' -1 is returned when no entry carries that key, including for an empty list.
            Return -1
        End Function

#End Region

#Region "■列挙型■"

        ''' <summary>
        ''' Values run 0 to 10 in declaration order. Since GetByType compares names, renaming a
        ''' member changes what it finds, while renumbering does not.
        ''' </summary>
        Public Enum ETotalScanFaxCounterType '合計（ScanFax）
            DocumentReadTotal = 0         '総面数(原稿読込)
            DocumentReadLarge = 1        'A3/Ledger・総面数(原稿読込)
            FaxReceive = 2                   '受信枚数
            FaxSend = 3                      '送信枚数
            PrintTotal = 4                   '総面数(印刷)
            FaxPrintTotal = 5               '印刷枚数(ファクス)
            ScanPrintBwTotal = 6            '印刷枚数(白黒スキャン)
            ScanPrintColorTotal = 7       '印刷枚数(カラースキャン)
            PrintLarge = 8                  'A3/Ledger・総面数(印刷)
            ScanPrintBwLarge = 9         'A3/Ledger・印刷枚数（白黒スキャン）
            ScanPrintColorLarge = 10     'A3/Ledger・印刷枚数（カラースキャン）
        End Enum

#End Region


    End Class

End Namespace

#Region "Counter.Parameter"

Namespace AdminInfo.Counter.Parameter

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（コピー機）を保持するクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo

#Region "■変数■"

        ''' <summary>
        ''' Both values start as empty strings rather than Nothing, so Equals can call String.Equals
        ''' on them as soon as the entry is created.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

#End Region

#Region "■プロパティ■"
        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター種別(白黒、フルカラー、２色、総面数、延べ枚数) 
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Type() As String
            Get
                ' Returns the raw key text. The list's GetByType compares this with an enum member
                ' name.
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                ' Equals calls String.Equals on this value, so it needs to stay a string instance
                ' and not Nothing.
                Me.myType = Value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' 枚数 
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Count() As String
            Get
                ' Kept as text exactly as assigned. Conversion to a number happens only in the
                ' list's GetByType.
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property

#End Region

#Region "■コンストラクタ■"

#End Region

#Region "■メソッド■"

        ''' <summary>
        ''' Strings cannot be changed in place, so copying the two references gives an entry that is
        ''' independent of this one.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfo
            Dim objInfo As New CCopyCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Type and then Count, ordinally and case-sensitively, and stops at the first
        ''' difference. Counts 42 and 042 are unequal here although GetByType would parse both to
        ''' 42. The argument is read directly, so it must be an instance.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean

            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With

            Return True

        End Function


#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（機能別）を保持するクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "■列挙型■"

        ''' <summary>
        ''' A3 is 0 and each following member is one higher, so Unknown is 19. GetByType uses only
        ''' the member names, for example In8_1_2x11.
        ''' </summary>
        Public Enum EComSizeCode
            A3 = 0
            B4
            A4
            B5
            A5
            B6
            A6
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            In11x17
            In8_1_2x14
            In8_1_2x11
            In7_1_4x10_1_2
            In5_1_2x8_1_2
            JapanesePostCard
            Unknown
        End Enum

#End Region


#Region "■プロパティ■"
        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' インデックスを指定してアイテムを取得します
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Default Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                ' Casts the stored object to CBySizeCounterInfo. The index must be between 0 and
                ' Count minus 1.
                Item = CType(Me.List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal value As CBySizeCounterInfo)
                ' Replaces the entry at index and leaves Count unchanged. CollectionBase refuses
                ' Nothing.
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "■メソッド■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' アイテムを追加します
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>追加したアイテムが格納されているインデックス</returns>
        '------------------------------------------------------------------------------
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            ' Appends and returns the new position. XmlSerializer uses this method and the typed
            ' indexer when reading the list back.
            Return Me.List.Add(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているインデックスを取得します
        ''' </summary>
        ''' <param name="value">インデックスを取得するオブジェクト</param>
        ''' <returns>インデックス</returns>
        '------------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            ' Same-instance lookup that returns -1 when absent. Equal field values alone do not
            ' count as a match.
            Return Me.List.IndexOf(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを挿入します
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            ' Later entries shift up by one. An index above Count raises
            ' ArgumentOutOfRangeException.
            Me.List.Insert(index, value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            ' Needs the stored instance itself. Otherwise CollectionBase raises ArgumentException.
            Me.List.Remove(value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているかを調べます
        ''' </summary>
        ''' <param name="value">調べるオブジェクト</param>
        ''' <returns>存在すればTrue、存在しなければFalse</returns>
        '------------------------------------------------------------------------------
        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            ' True only for an entry object that is actually stored in this list.
            Return Me.List.Contains(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CBySizeCounterInfoList
            ' Per-entry copies keep Index, SizeCode, PaperType and Count and preserve their order.
            Dim rtn As New CBySizeCounterInfoList
            For intLpc As Integer = 0 To Me.Count - 1
                rtn.Add(Me.Item(intLpc).Copy)
            Next
            Return rtn
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            ' Nothing is unequal. Empty lists on both sides compare equal.
            If objInfo Is Nothing Then Return False
            '個数
            If objInfo.Count <> Me.Count Then Return False
            '各用紙情報の比較
            For intLpc As Integer = 0 To Me.Count - 1
                ' Each pair must match in all four fields. The same sizes listed in another order
                ' make the lists unequal.
                If objInfo.Item(intLpc).Equals(Me.Item(intLpc)) = False Then Return False
            Next
            'すべてを満たす場合はTrue
            Return True
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター情報（機能別）の用紙種別を取得します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            ' The size code's member name, such as In11x17, is the text sought in each entry's
            ' SizeCode.
            Dim strType As String = _Type.ToString
            For intLpc As Integer = 0 To Me.Count - 1
                ' Matches on SizeCode alone, ignoring PaperType and Index. With A4 entries for two
                ' paper types, only the first one's count is returned.
                If Me.Item(intLpc).SizeCode.Equals(strType) Then
                    ' Parses the count text with the current culture. An empty or non-numeric
                    ' Count raises FormatException.
                    Return Convert.ToInt64(Me.Item(intLpc).Count)
                End If
            Next
            ' -1 means no entry has that size code.
            Return -1
        End Function

#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（機能別）を保持するクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo

#Region "■変数■"

        ''' <summary>
        ''' All four values are held as text. The list methods neither set nor read Index, so it is
        ''' independent of the entry's position in the list.
        ''' </summary>
        Private myIndex As String = ""
        Private mySizeCode As String = ""
        Private myPaperType As String = ""
        Private myCount As String = ""

#End Region

#Region "■プロパティ■"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' GetByType finds an entry only when this holds an EComSizeCode member name exactly, such
        ''' as A4 or JapanesePostCard.
        ''' </summary>
        Public Property SizeCode() As String
            Get
                Return Me.mySizeCode
            End Get
            Set(ByVal Value As String)
                Me.mySizeCode = Value
            End Set
        End Property

        ''' <summary>
        ''' Not used by any lookup here. It takes part only in Copy and Equals.
        ''' </summary>
        Public Property PaperType() As String
            Get
                Return Me.myPaperType
            End Get
            Set(ByVal Value As String)
                Me.myPaperType = Value
            End Set
        End Property

        ''' <summary>
        ''' Count text, parsed to Int64 only by GetByType.
        ''' </summary>
        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property

#End Region

#Region "■コンストラクタ■"

#End Region

#Region "■メソッド■"

        ''' <summary>
        ''' All four fields are copied, and because strings cannot be changed in place, the copy is
        ''' independent of this entry.
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            Dim objInfo As New CBySizeCounterInfo

            With objInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Fields are compared ordinally in the order Index, SizeCode, PaperType, Count, stopping
        ''' at the first difference. Two entries for the same size and paper but with different
        ''' Index text are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean

            With objInfo
                If Me.Index.Equals(.Index) = False Then Return False
                If Me.SizeCode.Equals(.SizeCode) = False Then Return False
                If Me.PaperType.Equals(.PaperType) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With

            Return True

        End Function

#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（定型別）を保持するコレクションクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "■プロパティ■"
        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' インデックスを指定してアイテムを取得します
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Default Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                ' The cast gives callers a CModeCounterInfo directly. The index must fall within 0
                ' to Count minus 1.
                Item = CType(Me.List(index), CModeCounterInfo)
            End Get
            Set(ByVal value As CModeCounterInfo)
                ' Overwrites the slot in place. CollectionBase validation refuses Nothing.
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "■メソッド■"
        '------------------------------------------------------------------------------
        ''' <summary>
        ''' アイテムを追加します
        ''' </summary>
        ''' <param name="value">追加するアイテム</param>
        ''' <returns>追加したアイテムが格納されているインデックス</returns>
        '------------------------------------------------------------------------------
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            ' Returns the index of the appended entry. Duplicate Type values are allowed.
            Return Me.List.Add(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているインデックスを取得します
        ''' </summary>
        ''' <param name="value">インデックスを取得するオブジェクト</param>
        ''' <returns>インデックス</returns>
        '------------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            ' Reference lookup: a fresh entry with the same Type and Count gives -1.
            Return Me.List.IndexOf(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを挿入します
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            ' Shifts later entries toward the end. Valid positions are 0 to Count.
            Me.List.Insert(index, value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトを削除します
        ''' </summary>
        ''' <param name="value">削除するオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CModeCounterInfo)
            ' Only the stored instance can be removed. Anything else raises ArgumentException.
            Me.List.Remove(value)
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 指定したオブジェクトが格納されているかを調べます
        ''' </summary>
        ''' <param name="value">調べるオブジェクト</param>
        ''' <returns>存在すればTrue、存在しなければFalse</returns>
        '------------------------------------------------------------------------------
        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            ' True only when this exact object is stored in the list.
            Return Me.List.Contains(value)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CModeCounterInfoList
            ' Copies entries one at a time in order, so the result's positions match this list's
            ' positions.
            Dim rtn As New CModeCounterInfoList
            For intLpc As Integer = 0 To Me.Count - 1
                rtn.Add(Me.Item(intLpc).Copy)
            Next
            Return rtn
        End Function


        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            ' Rejects Nothing before reading Count.
            If objInfo Is Nothing Then Return False
            '個数
            If objInfo.Count <> Me.Count Then Return False
            '各用紙情報の比較
            For intLpc As Integer = 0 To Me.Count - 1
                ' Entries are paired by index, so reordering the same modes produces a mismatch.
                If objInfo.Item(intLpc).Equals(Me.Item(intLpc)) = False Then Return False
            Next
            'すべてを満たす場合はTrue
            Return True
        End Function

#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（定型）を保持するクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

#Region "■変数■"

        ''' <summary>
        ''' Empty-string defaults let Copy and Equals work on a newly created entry.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

#End Region

#Region "■プロパティ■"
        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター種別(白黒、フルカラー、２色、総面数、延べ枚数) 
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' 枚数 
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property

#End Region

#Region "■コンストラクタ■"

#End Region

#Region "■メソッド■"

        'コピー
        Public Function Copy() As CModeCounterInfo
            ' Copies both strings, so the new entry compares equal to this one through the typed
            ' Equals.
            Dim objInfo As New CModeCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo
        End Function

        '等価性
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean

            ' Ordinal comparison of Type, then Count. The argument's fields are read directly, so
            ' it must be an instance.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With

            Return True

        End Function

#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（印刷）を保持するクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

#Region "■変数■"

        ''' <summary>
        ''' Start as empty strings so that a new entry never holds Nothing in either field.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

#End Region

#Region "■プロパティ■"
        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター種別(白黒、フルカラー、２色、総面数、延べ枚数) 
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Type() As String
            Get
                ' Key text that the print list compares with an ETotalPrintCounterType member
                ' name.
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' 枚数 
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property

#End Region

#Region "■コンストラクタ■"

#End Region

#Region "■メソッド■"

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CPrintCounterInfo
            ' The new entry has its own field values, so changing its Count leaves this entry as
            ' it was.
            Dim objInfo As New CPrintCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean

            ' Type must match before Count is checked. Both checks are ordinal and case-sensitive,
            ' so Count text 100 differs from 0100.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With

            Return True
        End Function


#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（スキャンファクス）を保持するクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo

#Region "■変数■"

        ''' <summary>
        ''' Both values default to empty strings, so comparison and copying work without any setter
        ''' being called.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

#End Region

#Region "■プロパティ■"
        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター種別(白黒、フルカラー、２色、総面数、延べ枚数) 
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Type() As String
            Get
                ' Holds text such as FaxSend that the scan/fax list's GetByType looks for by exact
                ' ordinal match.
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' 枚数 
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property

#End Region

#Region "■コンストラクタ■"

#End Region

#Region "■メソッド■"

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CScanFaxCounterInfo
            ' Copies the key and count text into a separate entry.
            Dim objInfo As New CScanFaxCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean

            ' Returns False at the first differing field, comparing Type and then Count. The
            ' argument must be an instance.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' カウンター情報（合計）を保持するクラスです。
    ''' </summary>
    '--------------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

#Region "■変数■"

        ''' <summary>
        ''' Empty-string defaults keep Equals from calling String.Equals on Nothing for a new entry.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

#End Region

#Region "■プロパティ■"
        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' カウンター種別(白黒、フルカラー、２色、総面数、延べ枚数) 
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Type() As String
            Get
                ' Key text matched against ETotalCounterType2 member names, for example
                ' DuplexTotal.
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        ''' <summary>
        ''' 枚数
        ''' </summary>
        '--------------------------------------------------------------------------------
        Public Property Count() As String
            Get
                ' Count text. The totals list parses it as Int64 only when GetByType finds this
                ' entry.
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property

#End Region

#Region "■コンストラクタ■"

#End Region

#Region "■メソッド■"

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' インスタンスの複製を作成します
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Function Copy() As CTotalCounterInfo
            ' Builds a separate entry with the same Type and Count, so CTotalCounterInfoList.Copy
            ' yields entries that are not shared.
            Dim objInfo As New CTotalCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの等価性を評価します
        ''' </summary>
        ''' <param name="objInfo">評価対象のオブジェクト</param>
        '------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean

            ' Exact ordinal match of Type and then Count decides equality. The argument is read
            ' directly, so it must be an instance.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace

#End Region
