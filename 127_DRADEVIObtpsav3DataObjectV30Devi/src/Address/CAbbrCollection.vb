' Keeps an ordered, type-checked list of CAbbr entries on top of CollectionBase and adds
' operations over the whole list: deep copy, ordered comparison, counts of registered entries,
' error and edit checks across all items, and lookup by entry number. Through ICopyPastable it
' also offers a version key, a clone and an item count. Clone goes through Copy, so a clone holds
' new CAbbr instances rather than the source's.
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject


Namespace Address
    <System.Serializable(), _
    XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements ICopyPastable

        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' Casts the stored item back to CAbbr; an index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Int32) As CAbbr
            Get
                Return DirectCast(MyBase.List(index), CAbbr)
            End Get
            Set(ByVal Value As CAbbr)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CAbbr) As Int32
            Return MyBase.List.Add(value)
        End Function 'Add

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the list's Object.Equals. CAbbr only overloads
        ''' Equals for a CAbbr argument and does not override it, so these match by reference, not
        ''' by content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CAbbr) As Int32
            Return MyBase.List.IndexOf(value)
        End Function 'IndexOf

        Public Sub Insert(ByVal index As Int32, ByVal value As CAbbr)
            MyBase.List.Insert(index, value)
        End Sub 'Insert

        Public Sub Remove(ByVal value As CAbbr)
            MyBase.List.Remove(value)
        End Sub 'Remove

        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return MyBase.List.Contains(value)
        End Function 'Contains

        ''' <summary>
        ''' Builds a new collection from each entry's Copy in the same order, so edits to the copy's
        ''' entries do not reach this one.
        ''' </summary>
        Public Function Copy() As CAbbrCollection
            Dim AbbrCollection As New CAbbrCollection
            For loopc As Integer = 0 To Me.Count - 1
                AbbrCollection.Add(Me.Item(loopc).Copy)
            Next 'loopc As Integer = 0 To Me.Count - 1

            Return AbbrCollection
        End Function '  [Copy]

        ''' <summary>
        ''' Order matters: lists holding the same entries in different positions are not equal.
        ''' Nothing or a different count returns False at once; items are then compared with CAbbr's
        ''' typed Equals, which ignores EditFlag.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            Dim imageInfo As CAbbrCollection = objInfo

            If imageInfo Is Nothing Then Return False
            If imageInfo.Count <> Me.Count Then Return False

            For loopc As Integer = 0 To Me.Count - 1
                If imageInfo.Item(loopc).Equals(Me.Item(loopc)) = False Then
                    Return False
                End If
            Next 'loopc As Integer = 0 To Me.Count - 1

            Return True

        End Function '  [Equals]

        ''' <summary>
        ''' Counts only Registered entries; Modified and Appended ones are not counted here,
        ''' although IsEntry treats them as entries. An empty list gives 0.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim Counter As Integer = 0
            For loopc As Integer = 0 To Me.Count - 1
                If Me.Item(loopc).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    Counter += 1
                End If
            Next 'loopc As Integer = 0 To Me.Count - 1

            Return Counter
        End Function '  CountEntry

        ''' <summary>
        ''' The same count limited to one send mode, using an exact, case-sensitive match against
        ''' each entry's SendMode text; e.g. "Fax" counts registered entries whose SendMode is
        ''' "Fax". Nothing or an empty mode returns 0 without scanning the list.
        ''' </summary>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            If CountSendMode Is Nothing OrElse CountSendMode.Equals("") Then Return 0

            Dim Counter As Integer = 0
            For loopc As Integer = 0 To Me.Count - 1
                If Me.Item(loopc).EditFlag = Common.CEnumDefine.EEditFlag.Registered AndAlso _
                    CountSendMode.Equals(Me.Item(loopc).SendConfiguration.AddressInfo.SendMode) Then
                    Counter += 1
                End If
            Next 'loopc As Integer = 0 To Me.Count - 1

            Return Counter
        End Function '  CountEntry

        ''' <summary>
        ''' True as soon as any entry is in an error state; an empty list gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For loopc As Integer = 0 To Me.Count - 1
                If Me.Item(loopc).IsError Then Return True
            Next 'loopc As Integer = 0 To Me.Count - 1

            Return False
        End Function '  IsError

        ''' <summary>
        ''' True as soon as any entry is Modified, Appended or Deleted; an empty list gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For loopc As Integer = 0 To Me.Count - 1
                If Me.Item(loopc).IsEdited Then Return True
            Next 'loopc As Integer = 0 To Me.Count - 1

            Return False
        End Function '  IsEdited

        ''' <summary>
        ''' Returns the first entry whose AbbrNo equals key exactly, or Nothing if none does; key
        ''' must not be Nothing, since its Equals is called.
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                For loopc As Integer = 0 To Me.Count - 1
                    If key.Equals(Me.Item(loopc).AbbrNo) Then Return Me.Item(loopc)
                Next 'loopc As Integer = 0 To Me.Count - 1

                Return Nothing
            End Get
        End Property '  ItemByAbbrNo

        ''' <summary>
        ''' Returns the same fixed literal for every instance through ICopyPastable.
        ''' </summary>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV30"
        End Function

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function

        ''' <summary>
        ''' Records only the type in the serialization info and adds no item data to it.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.SetType(GetType(CAbbrCollection))
        End Sub

        ''' <summary>
        ''' Counts every item whatever its edit state, unlike GetEntryCount.
        ''' </summary>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function
    End Class
End Namespace
