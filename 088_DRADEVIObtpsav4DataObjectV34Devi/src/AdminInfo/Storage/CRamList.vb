' Typed list of CRam over CollectionBase, and CStorage holds one of these lists. Copy builds a new
' list of element copies, and Equals compares element by element; both go through CRam's own Copy
' and Equals.
Namespace AdminInfo.Storage

<Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo.Storage")> _
Public Class CRamList
    Inherits System.Collections.CollectionBase

#Region "Property"
    ''' <summary>
    ''' An out-of-range index throws ArgumentOutOfRangeException. CollectionBase also rejects
    ''' Nothing here and in Add and Insert, which keeps Item(i).Copy in Copy from meeting Nothing.
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CRam
        Get
            Return CType(List.Item(index), CRam)
        End Get
        Set(ByVal Value As CRam)
            List.Item(index) = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()

    End Sub
#End Region

#Region "Add/Insert/Remove/Contains"
    Public Function Add(ByVal value As CRam) As Integer
        Add = List.Add(value)
    End Function

    ''' <summary>
    ''' Matches by reference, because CRam only overloads Equals, so a copy of a stored element
    ''' gives -1.
    ''' </summary>
    Public Function IndexOf(ByVal value As CRam) As Integer
        IndexOf = List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CRam)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CRam) As Boolean
        Contains = List.Contains(value)
    End Function
#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy Function
    ''' </summary>
    ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Storage.CRamList</returns>
    Public Function Copy() As CRamList
        Dim objCopyList As New CRamList
        For i As Integer = 0 To Count - 1 Step 1
            objCopyList.Add(Item(i).Copy)
        Next

        Return objCopyList
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals Function
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        ' Unequal counts end the check before any element is read; for example, 2 against 3
        ' returns False.
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1 Step 1
            If objInfo.Item(i).Equals(Item(i)) = False Then
                Return False
            End If
        Next

        Return True
    End Function
#End Region
End Class
End Namespace
