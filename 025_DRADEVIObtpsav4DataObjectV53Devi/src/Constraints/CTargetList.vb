' Keeps an ordered, typed list of CTargetInf items on top of CollectionBase, whose inner List
' stores the items and validates each value put into it. Copy builds a new list by copying every
' item in order. Equals compares two lists item by item at matching positions. IndexOf, Contains
' and Remove rely on the collection's object equality rather than the typed CTargetInf.Equals
' overload, so they find the same instance, not one with equal content.
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints

    ''' <summary>
    ''' 制約ターゲット情報のリスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Constraints")> _
    Public Class CTargetList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' インデックスから制約ターゲットのインスタンスを取得します
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <returns>制約ターゲットのインスタンス</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTargetInf
            Get
                ' CType turns the stored Object back into a CTargetInf. An index outside 0 to
                ' Count-1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CTargetInf)
            End Get
            Set(ByVal value As CTargetInf)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 制約ターゲットのインスタンスを追加します
        ''' </summary>
        ''' <param name="value">追加するインスタンス</param>
        ''' <returns>インスタンスのインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTargetInf) As Integer
            ' Returns the new item's position: 0 for the first Add to an empty list, 1 for the
            ' next. CollectionBase rejects Nothing here with ArgumentNullException, so stored
            ' items are never Nothing.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 引数に指定されたインスタンスがリスト内に存在する場合、インデックスを返します
        ''' </summary>
        ''' <param name="value">対象のインスタンス</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 引数に指定されたインスタンスをリストに挿入します
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">対象のインスタンス</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            ' An index from 0 to Count is accepted, and items from that position onward move up by
            ' one.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 引数に指定されたインスタンスをリストから削除します
        ''' </summary>
        ''' <param name="value">対象のインスタンス</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTargetInf)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 引数にしてされたインスタンスがリストに存在するかどうか調査します
        ''' </summary>
        ''' <param name="value">対象のインスタンス</param>
        ''' <returns>True:存在する、False:存在しない</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTargetInf) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' リストの複製を生成する
        ''' </summary>
        ''' <returns>生成された複製</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTargetList
            Dim wkCopy As New CTargetList
            ' On an empty list the loop runs zero times, and an empty list is returned.
            For n As Integer = 0 To Me.Count - 1
                wkCopy.Add(Me(n).Copy)
            Next
            Return wkCopy
        End Function

        ''' <summary>
        ''' リストに含まれるオブジェクトが等しいか検査する
        ''' </summary>
        ''' <param name="objInfo">比較対象のリスト</param>
        ''' <returns>True:等しい、False:等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If
            ' A difference in count ends the check before any item is examined; for example, 3
            ' items against 2 returns False.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For n As Integer = 0 To Me.Count - 1
                ' Position matters: [A, B] against [B, A] returns False even though the same items
                ' appear.
                If (objInfo(n).Equals(Me(n)) = False) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function
    End Class
End Namespace
