' Provides a typed list of CTonerStatus entries on top of CollectionBase, with each accessor
' casting to or from the element type. Copy clones every element through CTonerStatus.Copy, so the
' new list holds none of the source's entries. Equals compares two lists position by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminInfo.Certificate

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV31.Device.AdminInfo.PartStatus")> Public Class CTonerStatusList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CTonerStatus

            Get
                Return CType(List.Item(index), CTonerStatus)
            End Get
            Set(ByVal Value As CTonerStatus)
                List.Item(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CTonerStatus) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Remove and Contains go through the inner list, which uses Object.Equals.
        ''' CTonerStatus only overloads Equals, so these methods match entries by reference, not by
        ''' field values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTonerStatus) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CTonerStatus)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CTonerStatus) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CTonerStatusList
            Dim objInfo As New CTonerStatusList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False for Nothing or for a different Count before looking at any element; counts
        ''' 2 and 3 fail at once, while two empty lists are equal. The same entries in a different
        ''' order are not equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
