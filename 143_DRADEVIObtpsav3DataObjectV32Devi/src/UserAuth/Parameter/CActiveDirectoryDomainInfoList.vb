' Keeps an ordered list of CActiveDirectoryDomainInfo entries on top of CollectionBase. Typed
' members cast or pass values through the base List, Copy rebuilds the list from each entry's
' Copy, and Equals compares the two lists entry by entry in order.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
<XmlType(Namespace:="DataObjectV32.Device.UserAuth.Parameter")> _
Public Class CActiveDirectoryDomainInfoList
    Inherits CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the base List.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
        Get
            Return CType(List(index), CActiveDirectoryDomainInfo)
        End Get
        Set(ByVal value As CActiveDirectoryDomainInfo)
            List(index) = value
        End Set
    End Property

#Region "Collection Extends Method"

    Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' CActiveDirectoryDomainInfo does not override Object.Equals, so IndexOf, Contains and Remove
    ''' match only the same instance.
    ''' </summary>
    Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
        Return (List.Contains(value))
    End Function

#End Region 'Collection Extends Method

#Region "ICopyPastable Members"

    Public Function Copy() As CActiveDirectoryDomainInfoList
        Dim objInfo As New CActiveDirectoryDomainInfoList

        For i As Integer = 0 To Count - 1
            objInfo.Add(Me.Item(i).Copy)
        Next i
        Return objInfo
    End Function

    ''' <summary>
    ''' Nothing or a different Count gives False; otherwise a single differing Index, Entry or
    ''' domain at any position gives False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next i
        Return True
    End Function

#End Region

End Class
End Namespace
