' Keeps an ordered list of CHeaderFooterStamp items on CollectionBase with typed accessors. Copy
' fills a new list with each item's own Copy. Equals checks the count first and then compares
' items pairwise by position, so order matters.
Option Strict Off
Imports System.Collections

Namespace AdminSetting.Permanent.Parameter

    Public Class CHeaderFooterStampList
        Inherits CollectionBase

        ''' <summary>
        ''' An out-of-range index throws from the underlying list, and the base List validation
        ''' rejects a Nothing value on set.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CHeaderFooterStamp
            Get
                Return CType(Me.List(index), CHeaderFooterStamp)
            End Get
            Set(ByVal Value As CHeaderFooterStamp)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CHeaderFooterStamp) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CHeaderFooterStamp) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CHeaderFooterStamp)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CHeaderFooterStamp)
            ' Removes the first matching item; CollectionBase throws ArgumentException when the
            ' value is not in the list.
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CHeaderFooterStamp) As Boolean
            Return (Me.List.Contains(value))
        End Function

        Public Function Copy() As CHeaderFooterStampList
            Dim objValue As New CHeaderFooterStampList
            For i As Integer = 0 To Me.Count - 1
                objValue.Add(Me.Item(i).Copy)
            Next
            Return objValue
        End Function

        Public Function Equals(ByVal objInfo As CHeaderFooterStampList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each pair is compared with the argument's item as the receiver, so
                ' CHeaderFooterStamp.Equals decides what counts as a match.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

End Namespace
