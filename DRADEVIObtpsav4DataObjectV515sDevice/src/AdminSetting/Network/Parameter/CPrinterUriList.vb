Option Explicit On
Option Strict On
Imports System.Collections

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlTypeAttribute(Typename:="PrinterUriList")> _
    Public Class CPrinterUriList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CPrinterUri
            Get
                Return CType(Me.List.Item(index), CPrinterUri)
            End Get
            Set(ByVal Value As CPrinterUri)
                Me.List.Item(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CPrinterUri) As Integer

            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CPrinterUri) As Integer

            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPrinterUri)

            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPrinterUri)

            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPrinterUri) As Boolean

            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As CPrinterUriList
            ' Builds new items with the same values and keeps their order.
            Dim objList As New CPrinterUriList()

            For intIndex As Integer = 0 To Me.Count - 1
                objList.Add(CType(Me.Item(intIndex).Copy, CPrinterUri))
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Compares position by position. Nothing or a different count is never equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrinterUriList) As Boolean

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For intIndex As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(intIndex).Equals(Me.Item(intIndex)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Looks an item up by its Index value, not by its position. Returns the first match, or
        ''' Nothing when none matches. The match is on text, so "1" does not find an item whose
        ''' Index is "01".
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CPrinterUri

            For intIndex As Integer = 0 To Me.Count - 1
                ' VB string "=" treats Nothing as "", so passing "" also finds an item whose Index
                ' is Nothing.
                If Me.Item(intIndex).Index = _Index Then
                    Return Me.Item(intIndex)
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
