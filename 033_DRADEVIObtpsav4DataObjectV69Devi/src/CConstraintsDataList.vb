Option Explicit On
Option Strict On

Imports System.Xml.Serialization

''' <summary>
''' List of constraints info infomation class
''' </summary>
<XmlType(Namespace:="DataObjectV69.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

#Region "Property"
    ''' <summary>
    ''' Item access for list of constraints info information
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' CType throws InvalidCastException if an object of another type was added through
            ' the IList interface.
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List(index) = value
        End Set
    End Property
#End Region

#Region "Methods"
    '''<summary>
    ''' Add a element2 of list of constraints info information to collection
    '''</summary>
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' List runs CollectionBase.OnValidate, which rejects Nothing with
        ' ArgumentNullException. Elements added here are therefore never Nothing.
        Return (List.Add(value))
    End Function

    '''<summary>
    ''' Return index of list of constraints info information of array.
    ''' If array does not contain the list of constraints info information,returns -1
    '''</summary>
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' Matching uses Object.Equals(Object), so a typed Equals overload on the element is
        ' not used.
        Return (List.IndexOf(value))
    End Function

    '''<summary>
    ''' Insert a element2 of list of constraints info information to collection
    '''</summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    '''<summary>
    ''' Remove from list of constraints info information to array.
    '''</summary>
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        ' Throws ArgumentException when value is not in the list.
        List.Remove(value)
    End Sub

    '''<summary>
    ''' return whether list of constraints info information is contained in array.
    '''</summary>
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return (List.Contains(value))
    End Function

    '''<summary>
    ''' Make copy
    '''</summary>
    Public Function Copy() As CConstraintsDataList
        Dim cpy As CConstraintsDataList
        cpy = New CConstraintsDataList

        ' Collection copy
        Dim i As Integer

        ' Element order is kept, so Equals compares the same positions in the copy and the
        ' source.
        For i = 0 To Me.Count - 1
            cpy.Add(Me.Item(i).Copy())
        Next

        Return cpy
    End Function

    '''<summary>
    ''' judge objInfo
    '''</summary>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean

        ' A Nothing argument gives False rather than an exception.
        If objInfo Is Nothing Then
            Return False
        End If

        ' Count
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        ' Collection value
        Dim i As Integer
        ' The comparison goes position by position, so the same elements in a different order
        ' are unequal.
        For i = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next

        Return True
    End Function
#End Region

End Class
