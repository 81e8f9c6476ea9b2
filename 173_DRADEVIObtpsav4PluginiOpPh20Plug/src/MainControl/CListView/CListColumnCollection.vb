' Plug-in 169 compiles this file too, with GSMIOPPH10PLUGIN defined: there CListView is its list-view class, which holds the column classes.
#If GSMIOPPH10PLUGIN Then
Namespace MainControl
Partial Public Class CListView
#Else
Namespace MainControl.CListView
#End If

    ''' <summary>
    ''' Collection of CListColumn
    ''' </summary>
    Public Class CListColumnCollection
        Inherits CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' A typed wrapper over CollectionBase.List. CollectionBase rejects Nothing with
        ''' ArgumentNullException.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Method"

        Public Default Property Item(ByVal index As Integer) As CListColumn
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CListColumn)
            End Get
            Set(ByVal value As CListColumn)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CListColumn) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CListColumn) As Integer
            ' The list matches with Equals(Object). CListColumn only overloads Equals for its own
            ' type, so IndexOf, Contains and Remove match by reference.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CListColumn)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CListColumn)
            ' Removing a column that is not in the list throws ArgumentException.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CListColumn) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CListColumnCollection
            ' This is a shallow copy: the new collection holds the same CListColumn objects.
            Dim objNew As New CListColumnCollection
            For intCount As Integer = 0 To Me.Count - 1
                objNew.Add(Me(intCount))
            Next
            Return objNew
        End Function

        ''' <summary>
        ''' Counts must match and items must be equal pair by pair in the same order, using
        ''' CListColumn.Equals(CListColumn).
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CListColumnCollection) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For intCount As Integer = 0 To Me.Count - 1
                If Not objInfo(intCount).Equals(Me(intCount)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        Public Sub Move(ByVal intSelect As Integer, ByVal intTarget As Integer)
        End Sub

#End Region

    End Class

#If GSMIOPPH10PLUGIN Then
End Class
#End If
End Namespace
