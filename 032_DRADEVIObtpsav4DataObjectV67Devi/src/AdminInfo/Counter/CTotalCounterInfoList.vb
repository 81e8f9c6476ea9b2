' A strongly typed list of CTotalCounterInfo entries built on CollectionBase, so XmlSerializer
' treats it as a collection of that type. The typed Item, Add, Insert, Remove, IndexOf and
' Contains forward to the inherited List. Copy and Equals walk the entries by index. GetByType
' finds the entry whose Type text equals an ETotalCounterType2 member name and returns its Count
' as a 64-bit integer.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    ''' <summary>
    ''' 　クラス　: CTotalCounterInfoList
    ''' </summary>
    ''' <remarl>
    ''' Total Counter 情報を保持する　CTotalCounterInfo　のリストを保持するクラスです。
    ''' </remarl>
    <XmlType(Namespace:="DataObjectV67.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' プロパティ　: Items
        ''' </summary>
        ''' <remarks>明示子を省略時はデフォルトプロパティ</remarks>
        Default Public Property Item(ByVal index As Integer) As CTotalCounterInfo
            Get
                Return CType(List(index), CTotalCounterInfo)
            End Get
            Set(ByVal Value As CTotalCounterInfo)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' メソッド　: List.Add
        ''' </summary>
        ''' <param name="value">追加要素</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTotalCounterInfo) As Integer
            ' Returns the zero-based position of the new entry. CollectionBase's default
            ' validation rejects Nothing with ArgumentNullException, so every stored entry is
            ' non-null.
            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' メソッド　: List.indexOf
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
            ' IndexOf, Contains and Remove match through Object.Equals(Object) in the inner list.
            ' The typed Equals of CTotalCounterInfo takes a typed parameter and is not what they
            ' call.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' メソッド　: List.Insert
        ''' </summary>
        ''' <param name="index">インデックス番号</param>
        ''' <param name="value">挿入要素</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' メソッド　: List.Remove
        ''' </summary>
        ''' <param name="value">削除要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTotalCounterInfo)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' メソッド　: List.Contains
        ''' </summary>
        ''' <param name="value">判定要素</param>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Collectionクラスの内容を複写を返します。
        ''' </summary>
        ''' <returns>複写オブジェクト</returns>
        Public Function Copy() As CTotalCounterInfoList
            ' Each entry is copied through CTotalCounterInfo.Copy, so the new list holds new entry
            ' objects in the same order.
            Dim theCopy As New CTotalCounterInfoList()

            Dim i As Integer
            For i = 0 To Me.Count - 1
                theCopy.Add(Me(i).Copy)
            Next

            Return (theCopy)
        End Function
        ''' <summary>
        ''' Collectionクラスの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            ' Lists are equal only with the same length and equal entries at each index, so order
            ' matters. For example, [Total=10, Paper=5] against [Paper=5, Total=10] fails at index
            ' 0.
            If objInfo Is Nothing Then Return (False)
            If objInfo.Count <> Me.Count Then Return (False)
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return (False)
            Next
            Return (True)
        End Function
        ''' <summary>
        ''' 　Total Counter　タイプ　列挙体　: ETotalCounterType2
        ''' </summary>
        ''' <remarl>
        ''' Total Counter 共通仕様で定義された項目以外は　公開する必要はありません。
        ''' </remarl>
        Public Enum ETotalCounterType2 As Integer
            ''' <summary>
            ''' GetByType matches on a member's name from ToString, not its number. Renaming a
            ''' member changes which Type text it finds, while reordering members only shifts their
            ''' integer values.
            ''' </summary>
            Total = 0
            DuplexTotal
            Document
            Paper
            TotalLarge
            PrintPageTotal                    'Copy + Print + MFP-Fax +From
            PaperSizeA3
            PaperSizeA4
            PaperSizeB4
            PaperSizeB5
            PaperSizeStatement
            PaperSizeLetter
            PaperSizeLegal
            PaperSizeLedger
            PaperSizeLong
            PaperSizeJapaneseDoublePostCard
            PaperSizeIn8x10
            PaperSizeIn8_1_2x12_11_16
            PaperSizeIn8x10_1_2
            PaperSizeOther
            Nin12in1
            Nin14in1
            Nin1Other
            PaperTypeNormal
            PaperTypeNotDuplex
            PaperTypeUser
            PaperTypeOther
        End Enum
        ''' <summary>
        ''' 　メソッド　: GetByType
        ''' </summary>
        ''' <remarl>
        ''' リストに登録されている情報からタイプ指定した情報を取得します。
        ''' </remarl>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Int64
            ' Example: ETotalCounterType2.PaperSizeA4 becomes the text "PaperSizeA4", which must
            ' equal an entry's Type exactly, including letter case.
            Dim reType As String = _Type.ToString

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me(i).Type.Equals(reType) Then
                    ' The first matching entry wins. Convert.ToInt64 turns "12345" into 12345, but
                    ' an empty Count, as CTotalCounterInfo's constructor leaves it, throws
                    ' FormatException.
                    Return (Convert.ToInt64(Me(i).Count))
                End If
            Next
            ' -1 means no entry has the requested Type; an entry whose Count is "-1" returns the
            ' same value.
            Return (-1)
        End Function
	End Class
End Namespace
