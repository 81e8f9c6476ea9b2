' Typed collection of CCommonVersion built on CollectionBase; its members cast to and from the
' untyped inner list. Copy clones every element through CCommonVersion.Copy, and Equals compares
' the two lists element by element in order.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonSupportVersionList
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CCommonVersion
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CCommonVersion)
            End Get
            Set(ByVal Value As CCommonVersion)
                List.Item(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CCommonVersion) As Integer
            Dim index As Integer = List.Add(value)
            Return index
        End Function
        ''' <summary>
        ''' IndexOf, Remove and Contains go through Object.Equals, which CCommonVersion does not
        ''' override, so they match only the same instance and never an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CCommonVersion) As Integer
            Dim index As Integer = List.IndexOf(value)
            Return index
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CCommonVersion)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CCommonVersion)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CCommonVersion) As Boolean
            Return List.Contains(value)
        End Function
        Public Function Copy() As CCommonSupportVersionList
            Dim objCopyInstance As CCommonSupportVersionList = New CCommonSupportVersionList()
            For i As Integer = 0 To Me.Count - 1
                objCopyInstance.Add(Me.Item(i).Copy())
            Next
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' A Nothing argument gives False, lists of different length give False, and two empty
        ''' lists are equal. Order matters, so the same versions in a different order are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonSupportVersionList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
