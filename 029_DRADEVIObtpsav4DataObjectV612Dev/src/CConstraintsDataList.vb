Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV612.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

    Public Sub New()
        ' do nothing
    End Sub

    ''' <summary>
    ''' Indexer to be used when referring to an array
    ''' </summary>
    ''' <param name="index">Number specified in derivation part</param>
    ''' <value>Array to replace appropriate number part specified with index</value>
    ''' <returns>Return value when Array of appropriate number part is referred to</returns>
    Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Constraints.CConstraintsDataInf
        Get
            ' CollectionBase throws ArgumentOutOfRangeException for an index outside 0 to Count-1.
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' CollectionBase rejects Nothing with ArgumentNullException, here and in the Item setter.
    ''' Stored elements are therefore never Nothing, and Copy and Equals can call into each one.
    ''' </summary>
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' CollectionBase throws ArgumentException when value is not in the list.
    ''' </summary>
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Usage : CConstraintsData.Copy
    ''' </summary>
    Public Function Copy() As CConstraintsDataList
        Dim copydata As New CConstraintsDataList
        Dim i As Integer
        For i = 0 To Count - 1 Step 1
            copydata.Add(Me(i).Copy)
        Next
        Return copydata
    End Function

    ''' <summary>
    ''' Usage : CConstraintsData.Equals
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        If (objInfo Is Nothing) Then
            Return (False)
        End If

        If (objInfo.Count <> Me.Count) Then
            Return (False)
        End If

        ' Elements are compared by position. The same elements in a different order make the lists
        ' unequal.
        Dim i As Integer
        For i = 0 To Count - 1 Step 1
            If (objInfo(i).Equals(Me(i)) = False) Then
                Return (False)
            End If
        Next

        Return (True)
    End Function
End Class
