Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Typed list of CTsiSetting. Items keep the order in which they were added, and that order is
    ''' part of equality.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CTsiCollection
        Inherits CollectionBase
        ''' <summary>
        ''' Get and set a value related to the given index.
        ''' </summary>
        ''' <param name="index">The given index.</param>
        Default Public Property Item(ByVal index As Integer) As CTsiSetting
            Get
                Return CType(List.Item(index), CTsiSetting)
            End Get
            Set(ByVal Value As CTsiSetting)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Add a value in this collection.
        ''' </summary>
        ''' <param name="value">Value to be added.</param> 
        Public Function Add(ByVal value As CTsiSetting) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' Get the index of the given value.
        ''' </summary>
        ''' <param name="value">The given value.</param>  
        Public Function IndexOf(ByVal value As CTsiSetting) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals. The typed Equals overload on
            ' CTsiSetting does not override it, so these match by reference only.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' Insert a value in this collection and move all the values after the index one position ahead.
        ''' </summary>
        ''' <param name="index">The index.</param>
        ''' <param name="value">Value to be Inserted.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTsiSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Remove a value in this collection.
        ''' </summary>
        ''' <param name="value">Value to be removed.</param>
        Public Sub Remove(ByVal value As CTsiSetting)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Is contains the given value in this collection?
        ''' </summary>
        ''' <param name="value">The given value.</param>
        Public Overloads Function Contains(ByVal value As CTsiSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy this instance.
        ''' </summary>
        Public Function Copy() As CTsiCollection
            Dim objDest As New CTsiCollection()
            For i As Integer = 0 To Me.Count - 1
                ' Deep copy: every entry is duplicated with CTsiSetting.Copy.
                objDest.Add(Me(i).Copy)
            Next
            Return objDest
        End Function

        ''' <summary>
        ''' Is equals the specified object information?
        ''' </summary>
        ''' <param name="objInfo">Object information.</param>
        Overloads Function Equals(ByVal objInfo As CTsiCollection) As Boolean

            If objInfo Is Nothing Then Return False
            ' A count mismatch returns early, which keeps the indexed loop in range for both
            ' lists.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Compared position by position with CTsiSetting.Equals, so the same entries in
                ' another order are not equal.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function
    End Class
End Namespace
