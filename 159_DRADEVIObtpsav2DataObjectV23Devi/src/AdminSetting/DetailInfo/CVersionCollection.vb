Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Common

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' This collection  is used to store list of versions
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo")> _
    Public Class CVersionCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Get or set an item at specific index
        ''' </summary>
        ''' <value>New value of the item at that index</value>
        ''' <returns>The item at that index</returns>
        Default Public Property Item(ByVal index As Integer) As CVersion
            Get
                ' XmlSerializer takes the item type from this typed indexer and refills the list
                ' through Add, so both must stay typed as CVersion. An index outside 0 to Count -
                ' 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CVersion)
            End Get
            Set(ByVal Value As CVersion)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add a new item into collection
        ''' </summary>
        ''' <param name="value">a new item</param>
        ''' <returns>index position of the added item</returns>
        Public Function Add(ByVal value As CVersion) As Integer
            ' Returns the new item's index, which is the old Count: adding to a list of 2 returns
            ' 2. CollectionBase rejects Nothing with ArgumentNullException, so the list never
            ' holds Nothing.
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' Find index position of an item in collection
        ''' </summary>
        ''' <param name="value">the sending item</param>
        ''' <returns>current index position at the first time, else -1</returns>
        Public Function IndexOf(ByVal value As CVersion) As Integer
            ' CVersion does not override Equals(Object), so this matches by reference only. A copy
            ' with the same Name and Code is not found and gives -1. Contains and Remove match the
            ' same way.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert a item into collection at a specific position
        ''' </summary>
        ''' <param name="index">position will be added</param>
        ''' <param name="value">new item</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove an item from the collection
        ''' </summary>
        ''' <param name="value">item</param>
        Public Sub Remove(ByVal value As CVersion)
            ' Removes only this exact instance. CollectionBase throws ArgumentException when it is
            ' not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Find inside a collection of an object
        ''' </summary>
        ''' <param name="value">the object will be searched</param>
        ''' <returns><em>true</em> if it's there, otherwise <em>false</em></returns>
        Public Function Contains(ByVal value As CVersion) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Make a deep copy of this object 
        ''' </summary>
        ''' <returns>new cloned object</returns>
        Public Function Copy() As CVersionCollection
            ' Copies each item in order, so the result has the same count and order. An empty
            ' collection gives an empty one.
            Dim ls As New CVersionCollection
            Dim i As Integer
            For i = 0 To Me.Count() - 1
                ls.Add(Me(i).Copy)
            Next
            Return ls
        End Function

        ''' <summary>
        ''' Overloaded equal function.  Two objects will be equal when they have same values
        ''' </summary>
        ''' <param name="objInfo">the object will be compared with the current object.</param>
        ''' <returns><em>true</em> when they are same values, otherwise <em>false</em></returns>
        Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean
            ' A Nothing argument gives False instead of throwing. Counts are checked before the
            ' loop, so it never indexes past the end of objInfo.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count() Then Return False

            Dim i As Integer
            For i = 0 To Me.Count() - 1
                ' Items are matched by position, so the same versions in another order are not
                ' equal.
                If Not objInfo.Item(i).Equals(Me(i)) Then Return False
            Next

            Return True
        End Function

    End Class
End Namespace
