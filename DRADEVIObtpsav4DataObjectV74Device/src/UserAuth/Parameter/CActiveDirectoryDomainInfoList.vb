Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Typed list of CActiveDirectoryDomainInfo over the untyped CollectionBase store.
    ''' </summary>
    <XmlType(TypeName:="ActiveDirectoryDomainInfoList")>
    Public Class CActiveDirectoryDomainInfoList
        Inherits CollectionBase
        Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
            Get
                Return CType(List.Item(index), CActiveDirectoryDomainInfo)
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfo)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
            Return (List.Add(value))
        End Function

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

        ''' <summary>
        ''' Deep copy: each element is copied through its own Copy, so no element is shared with the
        ''' new list. A Nothing element throws here.
        ''' </summary>
        Public Function Copy() As CActiveDirectoryDomainInfoList
            Dim objNewInstance As New CActiveDirectoryDomainInfoList()
            Dim nCnt As Integer
            For nCnt = 0 To (Me.Count - 1)
                objNewInstance.Add(Me.Item(nCnt).Copy())
            Next nCnt
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Order matters, so the same items in another order compare unequal. Nothing returns
        ''' False, and so does a different count.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim nCnt As Integer
            For nCnt = 0 To (Me.Count - 1)
                If objInfo.Item(nCnt).Equals(Me.Item(nCnt)) = False Then
                    Return False
                End If
            Next nCnt
            Return True
        End Function

    End Class
End Namespace
