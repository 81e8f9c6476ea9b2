Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Consumable Information
''' </summary>
Public Class CConsumable

    ''' <summary>
    ''' Toner Cartridge/Developer/Waste Toner Box/Transfer Roller/Stapler/Pack Material Name
    ''' </summary>
    <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Name As String

    ''' <summary>
    ''' Current Level Information
    ''' </summary>
    <XmlElement(ElementName:="CurrentLevel", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public CurrentLevel As CCurrentLevel = New CCurrentLevel

    ''' <summary>
    ''' Type
    ''' </summary>
    <XmlElement(ElementName:="Type", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Type As String

    ''' <summary>
    ''' Color
    ''' </summary>
    <XmlElement(ElementName:="Color", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Color As String
End Class


''' <summary>
''' Array CConsumable
''' </summary>
Public Class CConsumableCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        ' Nothing passed to the indexer setter or to Add throws ArgumentNullException from
        ' CollectionBase validation, so the list never holds null items.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Default function for third-party
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CConsumable
        Get
            ' XmlSerializer reads and writes this collection through this Integer indexer and the
            ' typed Add, so both must stay public.
            Return CType(List(index), CConsumable)
        End Get
        Set(ByVal Value As CConsumable)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Add Item
    ''' </summary>
    ''' <param name="value">CConsumable</param>
    ''' <returns>int</returns>
    Public Function Add(ByVal value As CConsumable) As Integer
        ' Returns the zero-based position of the new item.
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' Find index of item
    ''' </summary>
    ''' <param name="value">CConsumable</param>
    ''' <returns>int</returns>
    Public Function IndexOf(ByVal value As CConsumable) As Integer
        ' Returns -1 when the item is absent.
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Insert item
    ''' </summary>
    ''' <param name="index">int</param>
    ''' <param name="value">CConsumable</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Remove item
    ''' </summary>
    ''' <param name="value">CConsumable</param>
    Public Sub Remove(ByVal value As CConsumable)
        ' Removes the first matching item only, and throws ArgumentException when the item is not
        ' in the list.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' Find whether item exists in the list
    ''' </summary>
    ''' <param name="value">CConsumable</param>
    ''' <returns>bool</returns>
    Public Function Contains(ByVal value As CConsumable) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Copy list
    ''' </summary>
    ''' <returns>CConsumableCollection</returns>
    Public Function Copy() As CConsumableCollection
        Dim objValues As CConsumableCollection = New CConsumableCollection
        Dim i As Integer
        For i = 0 To Count - 1
            ' Shallow copy: both collections share the same CConsumable objects, so editing an
            ' item through one shows in the other.
            objValues.Add(Me(i))
        Next i
        Return objValues
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo">CConsumableCollection</param>
    ''' <returns>bool</returns>
    Public Function [Equals](ByVal objInfo As CConsumableCollection) As Boolean
        ' This overload runs only for a CConsumableCollection argument; through an Object
        ' reference, Object.Equals runs instead.
        If objInfo Is Nothing Then
            Return False
        Else
            If objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Count - 1
                    ' Items are compared by position with each item's own Equals, so the same
                    ' items in another order compare unequal.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next i
            End If
        End If
        Return True
    End Function
End Class
End Namespace
