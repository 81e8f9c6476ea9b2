' Holds CTray objects in order for XML serialization under a list type name, with typed wrappers
' over CollectionBase. Copy makes a deep copy by calling Copy on every tray, and Equals compares
' trays pairwise by position using CTray.Equals. IndexOf, Contains and Remove go through the base
' list instead, which matches by reference rather than by tray contents.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="TrayList")> _
    Public Class CTrayCollection
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                ' Throws ArgumentOutOfRangeException for an index outside 0 to Count - 1.
                Dim objInfo As CTray = CType(Me.List(index), CTray)
                Return objInfo
            End Get
            Set(ByVal Value As CTray)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTray) As Integer
            Dim objUInt64 As Object
            objUInt64 = value
            ' A Nothing tray is refused by the base list with ArgumentNullException, so Copy and
            ' Equals do not meet null elements that were added here.
            Add = List.Add(objUInt64)
        End Function

        Public Function IndexOf(ByVal value As CTray) As Integer
            Dim objUInt64 As Object
            objUInt64 = value
            ' CTray overloads Equals rather than overriding Object.Equals, so this search matches
            ' only the same instance; an equal tray made by Copy gives -1.
            IndexOf = List.IndexOf(objUInt64)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            Dim objUInt64 As Object
            objUInt64 = value
            List.Insert(index, objUInt64)
        End Sub

        Public Sub Remove(ByVal value As CTray)
            Dim objUInt64 As Object
            objUInt64 = value
            ' Removes by reference and throws ArgumentException when that exact instance is not in
            ' the list.
            List.Remove(objUInt64)
        End Sub

        Public Function Contains(ByVal value As CTray) As Boolean
            Dim objUInt64 As Object
            objUInt64 = value
            Contains = List.Contains(objUInt64)
        End Function

        Public Function Copy() As CTrayCollection

            Dim objWork As New CTrayCollection
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Calling Copy on each tray keeps the new collection's trays independent of this
                ' one's.
                objWork.Add(Me.Item(i).Copy)
            Next i
            Return objWork
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            'パラメータチェック
            'ヌルチェック
            If objInfo Is Nothing Then
                ' A Nothing argument is treated as unequal rather than as an error.
                Return False
            End If

            '要素数の同一性チェック
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            '要素内容の等価性チェック
            For i As Integer = 0 To Me.Count - 1
                ' Calls CTray.Equals on the argument's tray, so trays are compared by contents and
                ' their order matters.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next i

            Return True
        End Function
    End Class
End Namespace
