Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Content Information
''' </summary>
Public Class CContentInfo

    ''' <summary>
    ''' Content No.(String DataType)
    ''' </summary>
    <XmlElement(ElementName:="ContentNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ContentNo As String

    ''' <summary>
    ''' Whether the Content is registered
    ''' </summary>
    <XmlElement(ElementName:="Entry", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Entry As Boolean

    ''' <summary>
    ''' Content Entry Name
    ''' </summary>
    <XmlElement(ElementName:="EntryName", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public EntryName As String

    ''' <summary>
    ''' Content
    ''' </summary>
    <XmlElement(ElementName:="Content", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Content As String

End Class


''' <summary>
''' Array CContentInfo
''' </summary>
Public Class CContentInfoCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Default function for third-party
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CContentInfo
        Get
            ' Get throws ArgumentOutOfRangeException for an index below 0 or not below Count.
            Return CType(List(index), CContentInfo)
        End Get
        Set(ByVal Value As CContentInfo)
            ' Assigning Nothing throws ArgumentNullException, so every slot holds a CContentInfo.
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Add Item
    ''' </summary>
    ''' <param name="value">CContentInfo</param>
    ''' <returns>int</returns>
    Public Function Add(ByVal value As CContentInfo) As Integer
        ' XmlSerializer calls this typed Add to fill the collection on read, so it must stay
        ' public. Returns the new item's index.
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' Find index of item
    ''' </summary>
    ''' <param name="value">CContentInfo</param>
    ''' <returns>int</returns>
    Public Function IndexOf(ByVal value As CContentInfo) As Integer
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Insert item
    ''' </summary>
    ''' <param name="index">int</param>
    ''' <param name="value">CContentInfo</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CContentInfo)
        ' An index equal to Count appends; a larger or negative index throws
        ' ArgumentOutOfRangeException.
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Remove item
    ''' </summary>
    ''' <param name="value">CContentInfo</param>
    Public Sub Remove(ByVal value As CContentInfo)
        ' Throws ArgumentException if value is not in the list; only the first match is removed.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' Find whether item exists in the list
    ''' </summary>
    ''' <param name="value">CContentInfo</param>
    ''' <returns>bool</returns>
    Public Function Contains(ByVal value As CContentInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Copy list
    ''' </summary>
    ''' <returns>CContentInfoCollection</returns>
    Public Function Copy() As CContentInfoCollection
        Dim objValues As CContentInfoCollection = New CContentInfoCollection
        Dim i As Integer
        For i = 0 To Count - 1
            ' Items are shared, not cloned; the copy owns only its list and its order.
            objValues.Add(Me(i))
        Next i
        Return objValues
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo">CContentInfoCollection</param>
    ''' <returns>bool</returns>
    Public Function [Equals](ByVal objInfo As CContentInfoCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        Else
            ' A differing count returns False before any item is compared.
            If objInfo.Count <> Me.Count Then
                Return False
            Else
                Dim i As Integer
                For i = 0 To Count - 1
                    ' Compared position by position with each item's Equals, so reordered lists
                    ' are unequal.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next i
            End If
        End If
        ' Also reached for two empty collections, which compare equal.
        Return True
    End Function
End Class
End Namespace
