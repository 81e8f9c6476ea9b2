' A typed list of CAuthenticationServerInfo slots built on CollectionBase, whose inner list stores
' the elements and, through CollectionBase's default validation, rejects Nothing. Add, Insert,
' Remove, IndexOf and Contains pass straight through to that list. Copy, Equals, IsError and
' IsEdited walk the elements by position and defer to each element's own method.
Imports System.Collections

Namespace UserAuth.Parameter
    ''' <summary>
    ''' CAuthenticationServerInfoのList
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                Return CType(MyBase.List.Item(index), CAuthenticationServerInfo)
            End Get

            Set(ByVal value As CAuthenticationServerInfo)
                MyBase.List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return MyBase.List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Contains and Remove match elements by Object.Equals, which the element's typed
        ''' Equals overload does not override, so they look for that same instance. Remove throws
        ''' ArgumentException when the instance is absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            MyBase.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            MyBase.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' 現在のインスタンスをディープコピーする
        ''' </summary>
        ''' <returns>所運しているアイテムリストのコピー</returns>
        Public Function Copy() As CAuthenticationServerInfoList
            ' Elements are copied one by one, in order, through their own Copy, so the new list
            ' holds new slot objects rather than the same instances.
            Dim copyObj As New CAuthenticationServerInfoList()
            For idx As Integer = 0 To Count - 1 Step 1
                copyObj.Add(Item(idx).Copy())
            Next
            Return copyObj
        End Function

        ''' <summary>
        ''' An empty list equals another empty list. Otherwise elements are compared position by
        ''' position, so the same slots in a different order are unequal, and EditFlag differences
        ''' are ignored because the element Equals does not compare it.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For idx As Integer = 0 To Count - 1 Step 1
                If Not objInfo.Item(idx).Equals(Item(idx)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' エラーフラグが立っているか否か
        ''' </summary>
        ''' <returns>True ： エラー</returns>
        Public Function IsError() As Boolean
            ' Returns True if any one slot is in an error state; an empty list reports False.
            For idx As Integer = 0 To Count - 1 Step 1
                If Item(idx).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 変更されているか否か
        ''' </summary>
        ''' <returns>True ： 変更あり</returns>
        Public Function IsEdited() As Boolean
            ' Returns True if any one slot is Modified, Appended or Deleted; an empty list reports
            ' False.
            For idx As Integer = 0 To Count - 1 Step 1
                If Item(idx).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function
    End Class

End Namespace
