' Holds a typed, ordered list of Active Directory domain entries serialized under the XML type
' name ActiveDirectoryDomainInfoList. Its element-wise copy and comparison delegate to each
' entry's own Copy and Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>Active Directory ドメイン情報のリスト</summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ActiveDirectoryDomainInfoList")> _
    Public Class CActiveDirectoryDomainInfoList
        Inherits CollectionBase

#Region "CollectionBaseによって実装されるメソッド"
        Default Public Property Item(ByVal Index As Integer) As CActiveDirectoryDomainInfo
            Get
                Return CType(Me.List(Index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal value As CActiveDirectoryDomainInfo)
                Me.List(Index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal value As CActiveDirectoryDomainInfo)
            Me.List.Insert(Index, value)
        End Sub

        Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

#End Region

#Region "Constructor & Methods"
        Public Function Copy() As CActiveDirectoryDomainInfoList
            Dim oCopy As New CActiveDirectoryDomainInfoList
            ' Builds a new list in the same order from each entry's Copy result, so adding or
            ' removing entries in the copy leaves this list unchanged.
            For i As Integer = 0 To Count - 1
                oCopy.Add(Me(i).Copy)
            Next
            Return oCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            ' Nothing and a count mismatch both return False before any entry is compared.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False

            ' Compares by index, so the same entries in a different order give False; two empty
            ' lists give True.
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class

End Namespace
