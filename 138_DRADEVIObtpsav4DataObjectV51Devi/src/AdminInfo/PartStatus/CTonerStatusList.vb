' Keeps an ordered, typed list of toner status objects on CollectionBase, exposing the indexer and
' Add that XmlSerializer uses. Copy and Equals work element by element through CTonerStatus.Copy
' and CTonerStatus.Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace AdminInfo.PartStatus
<XmlType(Namespace:="DataObjectV51.Device.AdminInfo.PartStatus")> _
Public Class CTonerStatusList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' CollectionBase raises ArgumentOutOfRangeException for an index outside 0 to Count - 1, and
    ''' it rejects Nothing values.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CTonerStatus
        Get
            Return CType(List.Item(index), CTonerStatus)
        End Get
        Set(ByVal Value As CTonerStatus)
            List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CTonerStatus) As Integer
        Return (MyBase.List.Add(value))
    End Function

    ''' <summary>
    ''' Lookups go through Object.Equals, which CTonerStatus only overloads, so only the same
    ''' instance is found. A copy with identical values gives -1 here and False from Contains.
    ''' </summary>
    Public Function IndexOf(ByVal value As CTonerStatus) As Integer
        Return (MyBase.List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTonerStatus)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTonerStatus)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTonerStatus) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    ''' <summary>
    ''' The result keeps the source order and holds the instances returned by each element's Copy.
    ''' </summary>
    Public Function Copy() As CTonerStatusList
        Dim objRtn As CTonerStatusList
        Dim i As Integer

        objRtn = New CTonerStatusList
        For i = 0 To Me.Count - 1
            objRtn.Add(Me.Item(i).Copy)
        Next

        Return objRtn
    End Function

    ''' <summary>
    ''' Nothing or a different count returns False at once. For example, 3 items against 2 stops
    ''' before any toner is compared. Otherwise a single differing position gives False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTonerStatusList) As Boolean
        Dim i As Integer

        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False

        For i = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next

        Return True
    End Function

End Class
End Namespace
