' Ordered list of CActiveDirectoryDomainInfo entries on CollectionBase, with a deep Copy built
' from each element's Copy and an Equals that depends on element order.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' Active Directoryドメイン情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="ActiveDirectoryDomainInfoList")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Reads and writes the inner list directly; an index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
            Get
                Item = DirectCast(List(index), CActiveDirectoryDomainInfo)
            End Get

            Set(ByVal value As CActiveDirectoryDomainInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' コレクションの複製を作成する．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            Dim objInfo As New CActiveDirectoryDomainInfoList
            For index As Integer = 0 To Me.Count - 1
                ' Each entry is copied through its own Copy, so edits to the copy do not reach
                ' this list.
                objInfo.Add(Me.Item(index).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Lists of different length are unequal before any element is compared.
            If objInfo.Count <> Count Then Return False

            For cnt As Integer = 0 To Count - 1
                ' Compares by position, so the same domains in a different order compare unequal;
                ' the argument's element is the one whose Equals is called.
                If Not objInfo.Item(cnt).Equals(Item(cnt)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
