' Keeps a typed, ordered list of CRam entries built on CollectionBase, which supplies storage,
' Count and range checks through its List wrapper. CStorage owns one of these lists and delegates
' its Copy and Equals here. These methods in turn apply CRam.Copy and CRam.Equals item by item.
Namespace AdminInfo.Storage
    ''' <summary>
    ''' Ram items
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV515s.Device.AdminInfo.Storage")> _
    Public Class CRamList : Inherits CollectionBase

#Region " Constructor "
        ''' <summary>
        ''' Public constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.new()
        End Sub
#End Region


#Region " Public Properties "

        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                ' Valid indexes run from 0 to Count-1; outside that range CollectionBase throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CRam)
            End Get
            Set(ByVal Value As CRam)
                List(index) = Value
            End Set
        End Property

#End Region

#Region " Public Methods "
        Public Function Add(ByVal value As CRam) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Lookup uses Object.Equals, which CRam does not override, so IndexOf, Contains and Remove
        ''' only find the very same instance; Remove throws ArgumentException when nothing matches.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRam) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRam)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRam) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy the Class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CRamList
            Dim objResult As CRamList = New CRamList
            Dim i As Int32
            For i = 0 To Count - 1
                ' Items are copied one by one, so the new list shares no CRam instance with this
                ' one.
                objResult.Add(Item(i).Copy)
            Next
            Return objResult
        End Function

        ''' <summary>
        ''' Overloaded equals method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
            Dim i As Int32
            If objInfo Is Nothing Then Return False
            ' Differing counts return False before any item is compared. With equal counts, items
            ' are compared position by position, so the order of the items matters.
            If objInfo.Count <> Count Then Return False
            For i = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function

#End Region

    End Class
End Namespace
