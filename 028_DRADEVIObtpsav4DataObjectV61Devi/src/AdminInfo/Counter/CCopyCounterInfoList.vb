' Keeps a device's copy counters as a typed list and looks one up by counter kind. Elements are
' CCopyCounterInfo objects, read back through a cast from the protected List of CollectionBase.
' Copy and Equals call each element's own Copy and Equals. GetByType turns a member of the nested
' ETotalCopyCounterType into its name and matches it against each element's Type text, so the
' member names must equal the Type strings that the elements carry.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV61.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
            Get
                Return CType(List(index), CCopyCounterInfo)
            End Get
            Set(ByVal Value As CCopyCounterInfo)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CCopyCounterInfo) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CCopyCounterInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
#Region "Sub"
        Public Function Copy() As CCopyCounterInfoList
            Dim objInfo As New CCopyCounterInfoList
            Dim i As Integer
            For i = 0 To Count - 1
                ' Each element is copied in place order, so the new list has the same length and
                ' the same ordering.
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function
        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Count - 1
                ' Compares position by position, so the same counters in another order are
                ' unequal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
        ''' <summary>
        ''' Returns the Count of the first element whose Type equals the member name, or -1 when
        ''' none does, so callers must treat -1 as not found. For example, with elements typed
        ''' FullColorTotal then BwTotal, GetByType(BwTotal) skips the first and returns the Count of
        ''' the second. If two elements share a Type, the earlier one wins.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' ToString yields the member name, so BwTotal becomes the text BwTotal; renaming a
            ' member changes what gets matched.
            Dim cST As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Count - 1
                If Me.Item(i).Type.Equals(cST) Then
                    Return Me.Item(i).Count
                End If
            Next
            Return -1
        End Function
#End Region
#Region "Type"
        ''' <summary>
        ''' Only the member names matter here; their numeric values are never used by this class.
        ''' </summary>
        Public Enum ETotalCopyCounterType
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum
#End Region
    End Class
End Namespace
