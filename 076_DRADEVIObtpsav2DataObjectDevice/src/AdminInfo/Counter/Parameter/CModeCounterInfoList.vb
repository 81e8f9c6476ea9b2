' A typed, XML-serializable list of mode counter entries built on CollectionBase. The indexer and
' the collection methods forward to the base list. Copy rebuilds the list from each entry's own
' Copy, and Equals compares entries pairwise in order. Unlike the other counter lists, it offers
' no lookup by type.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
    <XmlType(Namespace:="DataObject.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits CollectionBase

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Indexer "
        ''' <summary>
        ''' The cast throws InvalidCastException when an object of another type was stored through
        ''' the untyped IList.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return CType(MyBase.List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                MyBase.List(index) = Value
            End Set
        End Property
#End Region

#Region " Collection "
        ''' <summary>
        ''' Returns the zero-based index of the added entry. Nothing throws ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer

            Dim myIndex As Integer
            myIndex = MyBase.List.Add(value)
            Return myIndex
        End Function

        ''' <summary>
        ''' Searches with Object.Equals rather than with the typed Equals on the entry.
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Dim myIndex As Integer
            myIndex = MyBase.List.IndexOf(value)
            Return myIndex
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Throws ArgumentException when the entry is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CModeCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Dim bHave As Boolean
            bHave = MyBase.List.Contains(value)
            Return bHave
        End Function
#End Region

        Public Function Copy() As CModeCounterInfoList
            Dim objList As New CModeCounterInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objList.Add(Me.Item(i).Copy)
            Next
            Return objList
        End Function

#Region " Equals "
        ''' <summary>
        ''' Returns False for Nothing or unequal counts. Otherwise each position must hold equal
        ''' entries, so reordered lists differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            Dim intCount As Integer
            For intCount = 0 To Count - 1
                If (Not (objInfo.Item(intCount).Equals(Me.Item(intCount)))) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace
