Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Constraints

''' <summary>
''' Obj[Constraints]
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObject.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

#Region "Accessor"
    ''' <summary>
    ''' Accessor(Index)
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CConstraintsDataInf
        Get
            Item = DirectCast(Me.List(index), CConstraintsDataInf)
        End Get
        Set(ByVal value As CConstraintsDataInf)
            Me.List(index) = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CConstraintsDataInf) As Integer
        ' XmlSerializer fills this collection through the typed Add and the Integer indexer,
        ' so both must stay public.
        Add = Me.List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CConstraintsDataInf) As Integer
        IndexOf = Me.List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsDataInf)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CConstraintsDataInf)
        Me.List.Remove(value)
    End Sub

    ''' <summary>
    ''' Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CConstraintsDataInf) As Boolean
        Contains = Me.List.Contains(value)
    End Function
#End Region

#Region "Copy"
    ''' <summary>
    ''' Shallow copy(primitive)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CConstraintsDataList
        Dim objNew As CConstraintsDataList = New CConstraintsDataList()
        Dim n As Integer
        ' Items are copied in order, each through its own Copy. An entry that is Nothing makes
        ' this throw.
        For n = 0 To Me.Count - 1 Step 1
            objNew.Add(Me.Item(n).Copy)
        Next n

        Copy = objNew
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Deep Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        Dim i As Integer
        ' Nothing compares unequal. Lists of different length fail before any item is
        ' compared.
        If objInfo Is Nothing Then
            Return False
        End If
        If Not (objInfo.Count = Me.Count) Then
            Return False
        End If
        ' Items are compared by position, so the same constraints in another order are
        ' unequal.
        For i = 0 To Me.Count - 1 Step 1
            If Not (objInfo.Item(i).Equals(Me.Item(i))) Then
                Return False
            End If
        Next i
        Equals = True
    End Function
#End Region

End Class
