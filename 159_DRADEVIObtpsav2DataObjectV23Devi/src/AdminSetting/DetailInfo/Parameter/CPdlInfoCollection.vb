' Strongly typed list of CPdlInfo built on CollectionBase, whose protected List handles storage
' and index checks. XmlSerializer uses the typed Item indexer and Add method to write and read the
' elements. Copy fills a new collection with a copy of each item. Equals compares two collections
' by count first and then position by position.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from CollectionBase.
        ''' The getter converts the stored Object back to CPdlInfo.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CPdlInfo
            Get
                Return List(index)
            End Get
            Set(ByVal Value As CPdlInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new item, for example 0 for the first Add and 2
        ''' for the third.
        ''' </summary>
        Public Function Add(ByVal value As CPdlInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match through Object.Equals, which CPdlInfo does not
        ''' override. Only the same instance is found, not an equal copy, so Contains on a Copy
        ''' result returns False for items of the source.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPdlInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Copy"
        Public Function Copy() As CPdlInfoCollection
            Dim ret As New CPdlInfoCollection

            ' With Count 0 the loop body never runs, and an empty collection is returned.
            For i As Integer = 0 To Count - 1
                ret.Add(Me.Item(i).Copy())
            Next

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Order matters: [A, B] and [B, A] are unequal even though they hold the same entries.
        ''' Counts of 2 and 3 return False before any item is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                With objInfo
                    ' Calls CPdlInfo.Equals on the other collection's item, so that item must not
                    ' be Nothing. A Nothing item in this collection makes the comparison return
                    ' False.
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                End With
            Next

            Return True
        End Function
#End Region

    End Class
End Namespace
