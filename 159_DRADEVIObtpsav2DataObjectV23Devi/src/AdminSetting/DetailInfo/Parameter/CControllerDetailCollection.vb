Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' This class is used to store the detail information of all controllers
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerDetailCollection
        Inherits CollectionBase

        ''' <summary>
        ''' geta  or set an item at specific index
        ''' </summary>
        ''' <value>New value of item</value>
        ''' <returns>The item at that index</returns>
        Default Public Property Item(ByVal index As Integer) As CControllerInfo
            Get
                ' XmlSerializer uses this typed indexer for the item type and Add to rebuild the
                ' list, so keep both typed as CControllerInfo. An index outside 0 to Count - 1
                ' throws ArgumentOutOfRangeException.
                Return CType(List(index), CControllerInfo)
            End Get
            Set(ByVal Value As CControllerInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add a new item into collection
        ''' </summary>
        ''' <param name="value">a new item</param>
        ''' <returns>index position of the added item</returns>
        Public Function Add(ByVal value As CControllerInfo) As Integer
            ' Returns the old Count as the new index. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Find index position of an item in collection
        ''' </summary>
        ''' <param name="value">the sending item</param>
        ''' <returns>current index position at the first time, else -1</returns>
        Public Function IndexOf(ByVal value As CControllerInfo) As Integer
            ' CControllerInfo does not override Equals(Object), so IndexOf, Contains and Remove
            ' find only the same instance, not an equal copy.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert a item into collection at a specific position
        ''' </summary>
        ''' <param name="index">position will be added</param>
        ''' <param name="value">new item</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
            ' index may range from 0 to Count; an index equal to Count appends the item.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove an item from the collection
        ''' </summary>
        ''' <param name="value">item</param>
        Public Sub Remove(ByVal value As CControllerInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Find inside a collection of an object
        ''' </summary>
        ''' <param name="value">the object will be searched</param>
        ''' <returns><em>true</em> if it's there, otherwise <em>false</em></returns>
        Public Function Contains(ByVal value As CControllerInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Make a deep copy of this object 
        ''' </summary>
        ''' <returns>new cloned object</returns>
        Public Function Copy() As CControllerDetailCollection
            Dim ls As New CControllerDetailCollection
            Dim i As Integer

            ' Each controller is copied in order, keeping count and order. An empty collection
            ' copies to an empty one.
            For i = 0 To Count() - 1
                ls.Add(Item(i).Copy)
            Next

            Return ls
        End Function

        ''' <summary>
        ''' Overloaded equal function.  Two objects will be equal when they have same values
        ''' </summary>
        ''' <param name="objInfo">the object will be compared with the current object.</param>
        ''' <returns><em>true</em> when they are same values, otherwise <em>false</em></returns>
        Public Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean
            ' A Nothing argument gives False. Counts are checked first so the loop never reads
            ' past the end of objInfo. Controllers are matched by position, so order matters.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count() Then Return False

            Dim i As Integer
            For i = 0 To Count() - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
