' Keeps paper sheet counters as a typed list of CPaperSheetCounterInfo, with copying, ordered
' comparison and lookup by paper type. Reads are cast back from the protected List of
' CollectionBase, and Copy and Equals use each element's own methods. GetByType matches the name
' of a nested EPaperSheetType member against each element's Type text. One alias lets
' PaperSizeLong also find elements typed Long.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV61.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CPaperSheetCounterInfo
            Get
                Return CType(List(index), CPaperSheetCounterInfo)
            End Get
            Set(ByVal Value As CPaperSheetCounterInfo)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CPaperSheetCounterInfo) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CPaperSheetCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CPaperSheetCounterInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CPaperSheetCounterInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CPaperSheetCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function
#Region "Sub"

        Public Function Copy() As CPaperSheetInfoList
            Dim objInfo As New CPaperSheetInfoList
            Dim i As Integer
            For i = 0 To Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function
        Public Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length are unequal before any element is examined.
            If objInfo.Count <> Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Count - 1
                ' Compares position by position, so the same sheets in another order are unequal;
                ' every element of objInfo must be set.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns the Count of the first element that matches, or -1 if none does. Trace with
        ''' Types A4 then Long and the query PaperSizeLong: A4 fails both tests. Long fails the
        ''' exact test but passes the alias, so its Count is returned.
        ''' </summary>
        Public Function GetByType(ByVal _Type As EPaperSheetType) As Long
            Dim cST As String = _Type.ToString
            Dim i As Integer
            For i = 0 To Count - 1
                If Me.Item(i).Type.Equals(cST) Then
                    Return Me.Item(i).Count
                ElseIf cST = "PaperSizeLong" And Me.Item(i).Type.Equals("Long") Then
                    Return Me.Item(i).Count
                End If
            Next
            Return -1
        End Function
#End Region
#Region "Type"
        ''' <summary>
        ''' Names are matched as text. PaperSizeLong is the only member that also accepts a second
        ''' Type string.
        ''' </summary>
        Public Enum EPaperSheetType
            PrintPageTotal
            A3
            A4
            B4
            B5
            Statement
            Letter
            Legal
            Ledger
            PaperSizeLong
            Other
        End Enum
#End Region
    End Class
End Namespace
