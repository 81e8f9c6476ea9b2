' A strongly typed CollectionBase list of CBySizeCounterInfo entries, serializable as a collection
' under the Counter.Parameter namespace. The typed members forward to the inherited List, and Copy
' and Equals go entry by entry. GetByType returns the Count of the first entry whose SizeCode
' equals an EComSizeCode member name, as an Int64.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' 　クラス　: CBySizeCounterInfoList
    ''' </summary>
    ''' <remarl>
    ''' SizeCode Counter 情報を保持する　CBySizeCounterInfo　のリストを保持するクラスです。
    ''' </remarl>
    <XmlType(Namespace:="DataObjectV67.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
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
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' メソッド　: List.Add
        ''' </summary>
        ''' <param name="value">追加要素</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            ' CollectionBase's validation rejects Nothing with ArgumentNullException, so Copy,
            ' Equals and GetByType can read every entry without a null check. The return value is
            ' the new entry's index.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' メソッド　: List.indexOf
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            ' IndexOf, Contains and Remove rely on Object.Equals(Object) through the inner list,
            ' not on the typed Equals of CBySizeCounterInfo.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' メソッド　: List.Insert
        ''' </summary>
        ''' <param name="index">インデックス番号</param>
        ''' <param name="value">挿入要素</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' メソッド　: List.Remove
        ''' </summary>
        ''' <param name="value">削除要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' メソッド　: List.Contains
        ''' </summary>
        ''' <param name="value">判定要素</param>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Collectionクラスの内容を複写を返します。
        ''' </summary>
        ''' <returns>複写オブジェクト</returns>
        Public Function Copy() As CBySizeCounterInfoList
            ' Each entry is copied with its own Copy, and the original order is kept.
            Dim theCopy As New CBySizeCounterInfoList()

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
        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            ' Equality needs the same count and equal entries position by position. For example,
            ' two lists holding A4 and A3 entries in opposite order are not equal.
            If objInfo Is Nothing Then Return (False)
            If objInfo.Count <> Me.Count Then Return (False)
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return (False)
            Next
            Return (True)
		End Function
        ''' <summary>
        ''' 　列挙体　: EComSizeCode
        ''' </summary>
        ''' <remarl>
        ''' 製品向けのサイズコードを表す列挙体です。
        ''' </remarl>
        Public Enum EComSizeCode As Integer
            ''' <summary>
            ''' A3 is 0 and each later member is one higher, so Unknown is 19. GetByType uses only
            ''' the names, so renaming a member changes matching while the numbers play no part
            ''' there.
            ''' </summary>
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
        ''' <summary>
        ''' 　メソッド　: GetByType
        ''' </summary>
        ''' <remarl>
        ''' リストに登録されている情報からタイプ指定した情報を取得します。
        ''' </remarl>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Int64
            ' Example: EComSizeCode.In11x17 becomes "In11x17", which must equal an entry's
            ' SizeCode exactly, including letter case.
            Dim reType As String = _Type.ToString

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me(i).SizeCode.Equals(reType) Then
                    ' The first match is returned. Convert.ToInt64 turns "250" into 250 and throws
                    ' FormatException for an empty or non-numeric Count.
                    Return (Convert.ToInt64(Me(i).Count))
                End If
            Next
            ' -1 means no entry carries that size code.
            Return (-1)
        End Function
    End Class
End Namespace
