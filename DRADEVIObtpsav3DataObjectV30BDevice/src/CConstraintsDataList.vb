''' <summary>
''' Keeps constraint data entries in a strongly typed list built on CollectionBase, casting to and
''' from its untyped inner List. Copy clones each element in index order and Equals compares two
''' lists position by position, so element order matters to both.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

#Region " Indexer "
    ''' <summary>インデックス（====有限機能情報====）</summary>
    Default Public Property Item(ByVal Index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
            Return CType(Me.List.Item(Index), Constraints.CConstraintsDataInf)
        End Get

        Set(ByVal Value As Constraints.CConstraintsDataInf)
            Me.List.Item(Index) = Value
        End Set
    End Property
#End Region

#Region " 公開メソッド "
    ''' <summary>コレクション追加(====有限機能情報====)</summary>
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' Returns the new element's index; duplicates are accepted, while CollectionBase's
        ' validation rejects Nothing with ArgumentNullException.
        Return (Me.List.Add(value))
    End Function

    ''' <summary>コレクション内位置検索(====有限機能情報====)</summary>
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' Returns -1 when absent; matching goes through Object.Equals, not the typed Equals used
        ' by this list's comparison.
        Return (Me.List.IndexOf(value))
    End Function

    ''' <summary>コレクション内挿入(====有限機能情報====)</summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>コレクションから削除(====有限機能情報====)</summary>
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        ' Removes only the first match and throws ArgumentException when the value is not in the
        ' list.
        Me.List.Remove(value)
    End Sub

    ''' <summary>指定した有限機能情報がコレクション内に存在するか</summary>
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return (Me.List.Contains(value))
    End Function

#End Region

#Region " 複製メソッド "
    ''' <summary> 複製メソッド </summary>
    ''' <returns> 複製されたオブジェクト </returns>
    Public Function Copy() As CConstraintsDataList
        Dim objCopy As New CConstraintsDataList

        Dim intCount As Integer
        For intCount = 0 To (Me.Count - 1)

            ' Elements are added in the source's order, so each clone sits at the same index as
            ' its original.
            objCopy.Add(Me.Item(intCount).Copy())
        Next

        Return objCopy
    End Function
#End Region

#Region " 有限機能情報の比較メソッド "
    ''' <summary> 有限機能情報の比較メソッド</summary>
    ''' <param name="objInfo"> 比較対象のオブジェクトのインスタンス</param>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Nothing compares unequal instead of throwing.
        If (objInfo Is Nothing) Then
            Return False
        End If

        With objInfo
            '次元がちがっていればだめ(v3.0で追加)
            If (.Count <> Me.Count) Then
                Return False
            End If

            Dim intCount As Integer
            For intCount = 0 To (Me.Count - 1)
                ' Calls the argument's element's Equals with this list's element, and the first
                ' unequal pair ends the comparison.
                If (.Item(intCount).Equals(Me.Item(intCount)) = False) Then
                    Return False
                End If
            Next
        End With

        Return True
    End Function
#End Region

End Class
