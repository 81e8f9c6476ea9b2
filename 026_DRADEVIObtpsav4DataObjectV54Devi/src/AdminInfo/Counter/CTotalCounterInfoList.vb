' Keeps an ordered, typed list of CTotalCounterInfo entries built on CollectionBase and adds a
' lookup by total counter type. GetByType uses the name of an ETotalCounterType2 member as the
' Type string to find and returns the first matching entry's Count, or -1 if there is none. Copy
' fills a new list with each entry's Copy result, and Equals compares length first and then each
' entry by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

    ''' <summary>
    ''' Column TotalCounterInfoList
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits CollectionBase
        ''' <summary>
        ''' Each member name, such as PrintPageTotal, is the exact Type string GetByType searches
        ''' for, while the numeric values of the members play no part.
        ''' </summary>
        Enum ETotalCounterType2
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
            PrintPageTotal
        End Enum

#Region "Constructor"

        Public Sub New()
        End Sub

#End Region

#Region "Properties"

        Default Public Property Item(ByVal index As Integer) As CTotalCounterInfo
            Get
                ' The typed members store only CTotalCounterInfo, so the cast holds for items
                ' added through them; an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return DirectCast(List.Item(index), CTotalCounterInfo)
            End Get
            Set(ByVal Value As CTotalCounterInfo)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region "Methods"

        ''' <summary>
        ''' Add Method
        ''' </summary>
        Public Function Add(ByVal value As CTotalCounterInfo) As Integer
            ' Returns where the entry was placed, which is the Count before the call; Nothing is
            ' rejected.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf Method
        ''' </summary>
        Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert Method
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
            ' An index of Count appends the entry, and entries at or after index shift up by one.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' Remove Method
        ''' </summary>
        Public Sub Remove(ByVal value As CTotalCounterInfo)
            ' Throws ArgumentException if the entry is not present.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' Contains Method
        ''' </summary>
        Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CTotalCounterInfoList

            Dim objInfo As New CTotalCounterInfoList
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' The copied entries keep their order, so positional Equals lines up with the
                ' source.
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' A different number of entries is enough to return False, and two empty lists are
            ' equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1 Step 1

                ' Only same-index entries are compared, so order is part of equality.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            Return True

        End Function

        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            ' For example, ETotalCounterType2.DuplexTotal gives "DuplexTotal", and the search for
            ' ETotalCounterType2.Total is for "Total" exactly, not for any Type that starts with
            ' it.
            Dim objString As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' The first entry in index order whose Type matches exactly and case-sensitively
                ' supplies the result.
                If Me.Item(i).Type.Equals(objString) = True Then
                    Return Me.Item(i).Count
                End If
            Next
            ' -1 is returned when no entry matches, which differs from a real count of 0.
            Return -1
        End Function


#End Region

    End Class

End Namespace
