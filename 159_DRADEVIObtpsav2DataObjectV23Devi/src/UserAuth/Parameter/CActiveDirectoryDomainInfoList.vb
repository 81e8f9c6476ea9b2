' Typed list of CActiveDirectoryDomainInfo built on CollectionBase, casting from the untyped inner
' list on every read. Copy rebuilds the list from each element's Copy, keeping positions. Equals
' compares two lists element by element with the element-level Equals, so both order and count
' must match.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV23.Device.UserAuth.Parameter")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' アクティブディレクトリのドメイン一覧取得処理
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
            Get
                ' CollectionBase throws ArgumentOutOfRangeException unless index is from 0 to
                ' Count - 1.
                Return CType(MyBase.List(index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal value As CActiveDirectoryDomainInfo)
                MyBase.List(index) = value
            End Set
        End Property

#Region "メソッド (Public)"

        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            ' Returns the new index; CollectionBase's default validation rejects Nothing with
            ' ArgumentNullException.
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            ' Matching uses Object.Equals; the element's typed Equals is an overload, not an
            ' override, so only the same instance is found.
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            ' CollectionBase throws ArgumentException if the instance is not in the list.
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

#Region "コピー"   '2010/03/09

        ''' <summary>
        ''' アクティブディレクトリのドメイン一覧取得処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            ' Each element is copied through its own Copy in the same position.
            Dim CopyTo As New CActiveDirectoryDomainInfoList
            For Ct As Integer = 0 To Me.Count - 1
                CopyTo.Add(Me(Ct).Copy)
            Next
            Return CopyTo
        End Function
#End Region

#Region "一致"   '2010/03/09

        ''' <summary>
        ''' アクティブディレクトリのドメイン一覧取得処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            ' Nothing or a count mismatch gives False first. Elements are then compared at equal
            ' indexes, so a reordered list is not equal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For Ct As Integer = 0 To Me.Count - 1
                If Not objInfo(Ct).Equals(Me(Ct)) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

#End Region

    End Class
End Namespace
