' Keeps print counters as a typed list of CPrintCounterInfo, with copying, ordered comparison and
' lookup by counter kind. Reads are cast back from the protected List of CollectionBase, and Copy
' and Equals call each element's own Copy and Equals. GetByType converts a nested
' ETotalPrintCounterType member to its name and returns the Count of the first element whose Type
' text matches it exactly.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV61.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                Return CType(List(index), CPrintCounterInfo)
            End Get
            Set(ByVal Value As CPrintCounterInfo)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CPrintCounterInfo) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CPrintCounterInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

#Region "Sub"

        Public Function Copy() As CPrintCounterInfoList
            Dim objInfo As New CPrintCounterInfoList
            Dim i As Integer
            For i = 0 To Count - 1
                ' The copy keeps the element order, so it compares equal position by position when
                ' the element Copy preserves values.
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length are unequal before any element is examined.
            If objInfo.Count <> Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Count - 1
                ' The same counters in another order are unequal, and every element of objInfo
                ' must be set.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Scans in list order and returns at the first exact match. For example,
        ''' GetByType(BiColorLongSize) compares the text BiColorLongSize against each Type and
        ''' returns -1 if no element carries it, so callers must treat -1 as not found.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            Dim cST As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Count - 1
                ' Ordinal and case-sensitive: an element typed bwtotal does not match BwTotal.
                If Me.Item(i).Type.Equals(cST) Then
                    Return Me.Item(i).Count
                End If
            Next
            Return -1
        End Function
#End Region

#Region "Type"

        ''' <summary>
        ''' Member names must equal the Type strings of the elements; the numeric values are never
        ''' used by this class.
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
            BwLongSize
            FullColorLongSize
            BiColorLongSize
        End Enum

#End Region
    End Class
End Namespace
