' Provides a CVersion-only list over CollectionBase. Each typed member forwards to the base List,
' and the casts on read assume that only CVersion values were stored. Copy and Equals build on the
' indexer and Count, giving a shallow duplicate and an element-by-element comparison.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
''' <summary>
''' 배열일 경우 사용한다.
''' </summary>
Public Class CVersionCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CVersion
        Get
            Dim returnValue As CVersion
            ' An index outside 0 to Count-1 throws from the underlying list, and a non-CVersion
            ' entry makes CType throw.
            returnValue = CType(List.Item(index),  CVersion)
            Return returnValue
        End Get
        Set(ByVal Value As CVersion)
            List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As  CVersion) As Integer
        Dim returnValue As Integer
        returnValue = List.Add(value)
        Return returnValue
    End Function
    Public Function IndexOf(ByVal value As  CVersion) As Integer
        Dim returnValue As Integer
        returnValue = List.IndexOf(value)
        Return returnValue
    End Function
    Public Shadows Sub Insert(ByVal index As Integer, ByVal value As  CVersion)
        ' Index and index are the same parameter here, because Visual Basic names are
        ' case-insensitive.
        List.Insert(Index, value)
    End Sub
    Public Shadows Sub Remove(ByVal value As  CVersion)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As  CVersion) As Boolean
        Dim returnValue As Boolean
        returnValue = List.Contains(value)
        Return returnValue
    End Function

    ''' <summary>
    ''' This copy is shallow: the new collection refers to the same CVersion objects, so changing a
    ''' field on one item shows through both collections.
    ''' </summary>
    Public Function Copy() As CVersionCollection
        Dim retCol As CVersionCollection  = New CVersionCollection()
        Dim i As Integer
        For i = 0 To Me.Count - 1
            retCol.Add(Me.Item(i))
        Next
        Copy = retCol

    End Function

    ''' <summary>
    ''' This method overloads Object.Equals rather than overriding it. Checks run in order: a null
    ''' argument gives False, a different Count gives False, and then the items are compared by
    ''' index.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean
        If objInfo Is Nothing Then
            Equals = False
            Exit Function
        End If

        If objInfo.Count <> Count Then
            Equals = False
            Exit Function
        End If

        Dim i As Integer
        For i = 0 To Count - 1
            ' CVersion shows no Equals override, so this comparison is by reference. A result from
            ' Copy compares True, but two lists of distinct CVersion objects with identical fields
            ' compare False.
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Equals = False
                Exit Function
            End If
        Next

        Equals = True
    End Function
End Class
End Namespace
