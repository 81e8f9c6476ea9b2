' Holds an ordered, typed list of CRam entries, with CollectionBase's inner List doing the storage
' and the index range checks. Copy builds a new list of per-element copies. Equals first rejects
' Nothing and count differences, then compares element by element through CRam's typed Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV42.Device.AdminInfo.Storage")> _
Public Class CRamList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the inner list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CRam
        Get
            Return CType(List.Item(index), CRam)
        End Get
        Set(ByVal Value As CRam)
            List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CRam) As Integer
        Return (MyBase.List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CRam) As Integer
        Return (MyBase.List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CRam)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CRam) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    Public Function Copy() As CRamList
        Dim objRtn As CRamList
        Dim i As Integer

        objRtn = New CRamList
        ' Each element is copied with CRam.Copy, so changing an item in the result leaves the
        ' original list's items untouched.
        For i = 0 To Me.Count - 1
            objRtn.Add(Me.Item(i).Copy)
        Next

        Return objRtn
    End Function

    Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
        Dim i As Integer

        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False

        For i = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next

        Return True
    End Function

End Class
End Namespace
