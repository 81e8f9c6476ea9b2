Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' 　クラス　: CModeCounterInfoList
    ''' </summary>
    ''' <remarl>
    ''' Mode Counter 情報を保持する　CModeCounterInfo　のリストを保持するクラスです。
    ''' </remarl>
    <XmlType(Namespace:="DataObjectV67.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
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
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                ' index must lie in 0 to Count - 1, or ArgumentOutOfRangeException is thrown.
                Return CType(List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' メソッド　: List.Add
        ''' </summary>
        ''' <param name="value">追加要素</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' メソッド　: List.indexOf
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            ' Matching uses Object.Equals, not the typed Equals of CModeCounterInfo, so only the
            ' very same instance is found.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' メソッド　: List.Insert
        ''' </summary>
        ''' <param name="index">インデックス番号</param>
        ''' <param name="value">挿入要素</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' メソッド　: List.Remove
        ''' </summary>
        ''' <param name="value">削除要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CModeCounterInfo)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' メソッド　: List.Contains
        ''' </summary>
        ''' <param name="value">判定要素</param>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Collectionクラスの内容を複写を返します。
        ''' </summary>
        ''' <returns>複写オブジェクト</returns>
        Public Function Copy() As CModeCounterInfoList
            ' Each element is copied with its own Copy, so the new list holds no element of this
            ' one. A Nothing element would throw here.
            Dim theCopy As New CModeCounterInfoList()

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
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            ' The comparison is positional, so both lists must hold equal elements in the same
            ' order. Checking Count first keeps objInfo(i) in range.
            If objInfo Is Nothing Then Return (False)
            If objInfo.Count <> Me.Count Then Return (False)
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return (False)
            Next
            Return (True)
        End Function
    End Class
End Namespace
