' Defines a mode counter entry made of type and count text, and a typed collection of such entries
' held by the detailed counter container. Entries copy and compare field by field. The list copies
' each entry and compares entries pairwise in order. Unlike the print, scan/fax and total lists,
' it has no lookup by type.
Option Strict On


Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

        'タイプ
        Private myType As String = ""
        'カウント数
        Private myCount As String = ""

        '<summary>
        'タイプ
        '</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property


        ''' <summary>
        ''' Holds the count as text, exactly as set; no numeric check is made here.
        ''' </summary>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property


        ' <summary>
        ' コピー関数
        ' </summary>
        Public Function Copy() As CModeCounterInfo
            Dim objInfo As New CModeCounterInfo
            With objInfo
                ' String references are copied; strings cannot be changed in place, so the copy
                ' stays independent.
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return objInfo
        End Function

        ' <summary>
        ' 同値検査関数
        ' </summary>
        ' <param name="objInfo">比較するCModeCounterInfoクラス</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            ' Ordinal, case-sensitive comparison, with Type checked first and Count only if the
            ' types match.
            With objInfo
                'タイプ
                If Me.Type.Equals(.Type) = False Then Return False
                'カウント数
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function

    End Class


    ' <summary>
    ''CModeCounterInfoListクラス
    ' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits CollectionBase


        '<summary>
        'indexerプロパティ
        '</summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Item = CType(List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                List(index) = Value
            End Set
        End Property

        ' <summary>
        ' 追加メソッド
        ' </summary>
        ' <param name="value">追加する要素</param>
        ' <returns>追加value位置インデックス</returns>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            ' Returns the new entry's zero-based position; Nothing throws ArgumentNullException.
            Add = List.Add(value)
        End Function

        ' <summary>
        ' インデックス検索メソッド
        ' </summary>
        ' <param name="value">検索する値</param>
        ' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        ' <summary>
        ' 挿入メソッド
        ' </summary>
        ' <param name="index">挿入位置インデックス</param>
        ' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            List.Insert(index, value)
        End Sub

        ' <summary>
        ' 削除メソッド
        ' </summary>
        ' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CModeCounterInfo)
            ' Removes by reference and throws ArgumentException if the instance is absent.
            List.Remove(value)
        End Sub

        ' <summary>
        ' 指定値有無検査関数
        ' </summary>
        ' <param name="value">検査する値</param>
        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        ' <summary>
        ' コピー関数
        ' </summary>
        ' <returns>Copy後のクラス情報</returns>
        Public Function Copy() As CModeCounterInfoList
            Dim objInfo As New CModeCounterInfoList
            For i As Integer = 0 To Me.Count - 1
                ' Each entry is copied and kept in its original position.
                objInfo.Add(Me(i).Copy)
            Next
            Return objInfo
        End Function

        ' <summary>
        ' 同値検査関数
        ' </summary>
        ' <param name="objInfo">比較するCModeCounterInfoListクラス</param>
        ' <returns>True 同値、False 非同値</returns>
        Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            ' Nothing is treated as unequal.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different lengths are unequal, which also keeps the loop within both lists.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' A mismatch at any position, including swapped order, returns False.
                If objInfo(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

End Namespace
