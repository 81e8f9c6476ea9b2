' A typed collection of CCommonVersion items built on CollectionBase, whose internal List stores
' the elements. The indexer and the add, insert, search and remove methods pass straight through
' to that list with the element type fixed. Copy builds a new list from each element's own Copy,
' keeping the same order. Equals compares the counts first and then the elements position by
' position.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' サポートしているアプリケーション毎のバージョン情報格納クラス
    ''' </summary>
    Public Class CCommonSupportVersionList
        Inherits CollectionBase

        ''' <summary>
        ''' Reads cast the stored object back to CCommonVersion. The underlying list rejects an
        ''' index outside 0 to Count - 1.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CCommonVersion
            Get
                Return CType(List(index), CCommonVersion)
            End Get
            Set(ByVal Value As CCommonVersion)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CCommonVersion) As Integer
            ' Returns the zero-based position where the item was placed, which equals the Count
            ' before the call.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CCommonVersion) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CCommonVersion)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CCommonVersion)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CCommonVersion) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' 完全複製
        ''' </summary>
        Public Function Copy() As CCommonSupportVersionList

            Dim objClone As New CCommonSupportVersionList()

            For i As Integer = 0 To Me.Count - 1
                ' Items are copied in index order, so the clone keeps the same sequence.
                objClone.Add(Me.Item(i).Copy)
            Next

            Return objClone

        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonSupportVersionList) As Boolean
            '引数null
            If objInfo Is Nothing Then
                ' A Nothing argument is unequal to any list, including an empty one.
                Return False
            End If
            '数が異なる
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Order matters: lists holding the same versions in different orders compare unequal.
            ' Two empty lists skip the loop and are equal.
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
