' Keeps an ordered list of box job IDs as strings on top of CollectionBase, with string-typed
' wrappers over its inner list. Copy and Equals both walk the items by index, so order matters to
' both.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' ボックスジョブID群
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> _
    Public Class CBoxJobIDList
        Inherits System.Collections.CollectionBase

#Region " Constructor "
        Public Sub New()
        End Sub
#End Region

#Region " Propery "
        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' CStr turns the stored Object back into a String. An index outside 0 to Count - 1
                ' throws ArgumentOutOfRangeException.
                Return CStr(List.Item(index))
            End Get
            Set(ByVal value As String)
                List.Item(index) = value
            End Set
        End Property
#End Region

#Region " Method "
        ''' <summary>
        ''' Returns the new item's index. Duplicates are accepted, and IndexOf then finds the first
        ''' one.
        ''' </summary>
        Public Function Add(ByVal value As String) As Integer
            Return (List.Add(value))
        End Function 'Add

        Public Function IndexOf(ByVal value As String) As Integer
            Return (List.IndexOf(value))
        End Function 'IndexOf

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub 'Insert

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the value is not in the list, and only the
        ''' first match is removed.
        ''' </summary>
        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub 'Remove

        Public Function Contains(ByVal value As String) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CBoxJobIDList
            Dim objInfo As New CBoxJobIDList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i))
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive: {"1","2"} against {"2","1"} gives False at index 0, and a Nothing
        ''' argument gives False before any item is read.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBoxJobIDList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class
End Namespace
