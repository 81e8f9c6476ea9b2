' A typed list of stamps built on CollectionBase. Copy fills a new list with each stamp's Copy, in
' the same order. Equals returns False for Nothing or a count mismatch, then compares stamps at
' matching positions with the stamp's own Equals, so the same stamps in another order are unequal.
Option Strict On
Option Explicit On

Imports System.Collections
Namespace AdminSetting.Permanent.Parameter

    Public Class CRegistFileStampList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CRegistFileStamp
            Get
                Return (CType(List(index), CRegistFileStamp))
            End Get
            Set(ByVal Value As CRegistFileStamp)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index of the appended stamp. CollectionBase rejects Nothing with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CRegistFileStamp) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match by instance, because the base list uses Object.Equals
        ''' and the stamp's typed Equals does not override it.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRegistFileStamp) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRegistFileStamp)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRegistFileStamp)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRegistFileStamp) As Boolean
            Return (List.Contains(value))
        End Function

        '-----------------------------------------------------------------------
        Public Function Copy() As CRegistFileStampList
            Dim objNew As New CRegistFileStampList       ' Create Instance
            Dim i As Integer

            For i = 0 To Me.Count - 1
                objNew.Add(Me.Item(i).Copy())                ' Item Recursive call
            Next

            Return (objNew)                                   ' Return new objects
        End Function

        Public Overloads Function Equals(ByVal objInfo As CRegistFileStampList) As Boolean
            If objInfo Is Nothing Then Return (False)

            ' Example: lists of 2 and 3 stamps return False here without comparing any stamp.
            If (objInfo.Count <> Me.Count) Then Return (False)
            Dim i As Integer

            For i = 0 To Me.Count - 1
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then Return (False)
            Next

            Return (True)
        End Function
    End Class
End Namespace
