Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    ''' <summary>
    ''' Detail General 
    ''' </summary>
    Public Class CDetailGeneral

        ''' <summary>
        ''' Market Area
        ''' </summary>
        <XmlElement(ElementName:="MarketArea", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MarketArea As String

        ''' <summary>
        ''' FLS HDD
        ''' </summary>
        <XmlElement(ElementName:="Fls", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Fls As String

        ''' <summary>
        ''' Type of 8KB#1
        ''' </summary>
        <XmlElement(ElementName:="Type8K", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Type8K As String

        ''' <summary>
        ''' Type of 16KB#1
        ''' </summary>
        <XmlElement(ElementName:="Type16K", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Type16K As String

    End Class


    ''' <summary>
    ''' Array DetailGeneral
    ''' </summary>
    Public Class CDetailGeneralCollection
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
        Public Default Property Item(ByVal index As Integer) As CDetailGeneral
            Get
                ' XmlSerializer uses this Integer default indexer and the typed Add to write and
                ' read the collection, so keep both public. An index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CDetailGeneral)
            End Get
            Set(ByVal Value As CDetailGeneral)
                ' Setting Nothing throws ArgumentNullException through CollectionBase validation.
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add Item
        ''' </summary>
        ''' <param name="value">CDetailGeneral</param>
        ''' <returns>int</returns>
        Public Function Add(ByVal value As CDetailGeneral) As Integer
            ' Nothing throws ArgumentNullException; otherwise returns the index where the item
            ' landed, which is Count-1 after the call.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Find index of item
        ''' </summary>
        ''' <param name="value">CDetailGeneral</param>
        ''' <returns>int</returns>
        Public Function IndexOf(ByVal value As CDetailGeneral) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert item
        ''' </summary>
        ''' <param name="index">int</param>
        ''' <param name="value">CDetailGeneral</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDetailGeneral)
            ' Index may equal Count to append; anything larger or negative throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove item
        ''' </summary>
        ''' <param name="value">CDetailGeneral</param>
        Public Sub Remove(ByVal value As CDetailGeneral)
            ' Throws ArgumentException if value is not present. When duplicates exist, only the
            ' first is removed.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Find whether item exists in the list
        ''' </summary>
        ''' <param name="value">CDetailGeneral</param>
        ''' <returns>bool</returns>
        Public Function Contains(ByVal value As CDetailGeneral) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy list
        ''' </summary>
        ''' <returns>CDetailGeneralCollection</returns>
        Public Function Copy() As CDetailGeneralCollection
            Dim objValues As CDetailGeneralCollection = New CDetailGeneralCollection
            Dim i As Integer
            For i = 0 To Count - 1
                ' Shallow: the copy holds the same CDetailGeneral references, so changing a field
                ' on one item changes it in both.
                objValues.Add(Me(i))
            Next i
            Return objValues
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">CDetailGeneralCollection</param>
        ''' <returns>bool</returns>
        Public Function [Equals](ByVal objInfo As CDetailGeneralCollection) As Boolean
            ' Chosen only when the argument is typed CDetailGeneralCollection; otherwise
            ' Object.Equals applies.
            If objInfo Is Nothing Then
                Return False
            Else
                If objInfo.Count <> Me.Count Then
                    Return False
                Else
                    Dim i As Integer
                    For i = 0 To Count - 1
                        ' Element order is part of equality; each pair is checked with the item's
                        ' own Equals.
                        If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                            Return False
                        End If
                    Next i
                End If
            End If
            ' Two empty collections reach here and are equal.
            Return True
        End Function
    End Class
End Namespace
