' Keeps an ordered list of CConsumable items on top of CollectionBase, with typed wrappers so
' callers add, find and read items without casts. Copy builds a new list from each item's own
' Copy, and the typed Equals compares two lists position by position. The type is serialized in
' the XML namespace DataObjectV34.Device.AdminInfo.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Comsumable

Namespace AdminInfo
    <System.Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase

#Region "public property"
        ''' <summary>
        ''' property Item
        ''' </summary>
        ''' <param name="index">index</param>
        Default Public Shadows Property Item(ByVal index As Integer) As CConsumable
            Get
                ' CType throws InvalidCastException if the inner list holds something other than a
                ' CConsumable. An index outside 0 to Count - 1 raises ArgumentOutOfRangeException
                ' from CollectionBase.
                Return CType(MyBase.List(index), CConsumable)
            End Get
            Set(ByVal value As CConsumable)
                MyBase.List(index) = value
            End Set
        End Property
#End Region

#Region "public function"

        ''' <summary>
        ''' function Add
        ''' </summary>
        ''' <param name="value">value</param>
        Public Function Add(ByVal value As CConsumable) As Integer
            ' Returns the zero-based position at which the item was appended.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' function IndexOf
        ''' </summary>
        ''' <param name="value">value</param>
        Public Function IndexOf(ByVal value As CConsumable) As Integer
            ' The inner list does the matching through Equals(Object), not through any typed
            ' Equals overload, and returns -1 when nothing matches.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' sub Insert
        ''' </summary>
        ''' <param name="index">index</param>
        ''' <param name="value">value</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' sub Remove
        ''' </summary>
        ''' <param name="value">value</param>
        Public Sub Remove(ByVal value As CConsumable)
            ' Removes only the first matching item. CollectionBase raises ArgumentException when
            ' the item is not in the list.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' function Contains
        ''' </summary>
        ''' <param name="value">value</param>
        Public Function Contains(ByVal value As CConsumable) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' function Copy
        ''' </summary>
        Public Function Copy() As CConsumableList

            Dim objInfo As CConsumableList
            Dim i As Integer

            objInfo = New CConsumableList

            ' Each item is copied through its own Copy, in order, so the new list shares no items
            ' with this one. A Nothing entry would raise NullReferenceException.
            For i = 0 To MyBase.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' function Equals
        ''' </summary>
        ''' <param name="objInfo">objInfo</param>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean

            Dim i As Integer

            If objInfo Is Nothing Then Return False
            ' Lists of different lengths are unequal before any item is checked, and two empty
            ' lists are equal.
            If objInfo.Count <> MyBase.Count Then Return False

            For i = 0 To (MyBase.Count - 1)
                ' Order matters: [A, B] and [B, A] are unequal unless A equals B. Here the other
                ' list's item is the receiver of Equals.
                If Not objInfo(i).Equals(Me.Item(i)) Then Return False
            Next

            Return True
        End Function
#End Region

    End Class

End Namespace
