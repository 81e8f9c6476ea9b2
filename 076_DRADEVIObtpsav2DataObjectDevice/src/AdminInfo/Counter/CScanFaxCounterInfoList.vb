' A typed, XML-serializable list of scan and fax counter entries built on CollectionBase. Each
' entry is a type name with a count stored as text. The indexer and the collection methods pass
' through to the base list. Copy and Equals go through the entries in order, using each entry's
' own Copy and typed Equals. GetByType returns the count of the first entry whose type text equals
' the name of the given enum member.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObject.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

#Region " Constructor "

        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Indexer "
        ''' <summary>
        ''' Reading through the indexer casts back to the entry type, and the cast fails with
        ''' InvalidCastException if a different object was stored through the untyped IList.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return CType(MyBase.List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                MyBase.List(index) = Value
            End Set
        End Property
#End Region

#Region " Collection "

        ''' <summary>
        ''' Returns the zero-based index where the entry landed. Nothing is refused by
        ''' CollectionBase with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Dim intInterfaceIndex As Integer
            intInterfaceIndex = MyBase.List.Add(value)
            Return (intInterfaceIndex)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove locate entries through Object.Equals rather than through
        ''' the typed overload on the entry.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Dim intInterfaceIndex As Integer
            intInterfaceIndex = MyBase.List.IndexOf(value)
            Return (intInterfaceIndex)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Throws ArgumentException if the entry is not present.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Dim bHave As Boolean
            bHave = MyBase.List.Contains(value)
            Return (bHave)
        End Function
#End Region

#Region " Copy "
        ''' <summary>
        ''' Entries are copied one by one in their current order, each through its own Copy.
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim objList As New CScanFaxCounterInfoList
            Dim intCount As Integer
            For intCount = 0 To Count - 1
                objList.Add(Me.Item(intCount).Copy)
            Next
            Return objList
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Returns False for Nothing or a different count. Otherwise the entries are compared
        ''' position by position, so order counts.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            Dim iCnt As Integer
            For iCnt = 0 To Count - 1
                If (Not (objInfo.Item(iCnt).Equals(Me.Item(iCnt)))) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region


#Region " GetByType - TotalScanFaxCounterType "
        Public Enum ETotalScanFaxCounterType
            DocumentReadTotal = 0
            DocumentReadLarge
            FaxReceive
            FaxSend
            PrintTotal
            FaxPrintTotal
            ScanPrintBwTotal
            ScanPrintColorTotal
            PrintLarge
            ScanPrintBwLarge
            ScanPrintColorLarge
        End Enum

        ''' <summary>
        ''' The enum member's name, not its number, is compared with each entry's Type,
        ''' case-sensitively. For example, an entry with Type "FaxSend" and Count "42" gives 42 for
        ''' GetByType(FaxSend). Scanning stops at the first match.
        ''' </summary>
        Public Overloads Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim strType As String = _Type.ToString
            Dim intCount As Integer
            For intCount = 0 To Me.Count - 1
                If (Me.Item(intCount).Type.Equals(strType)) Then
                    ' The count text is parsed with the current culture. "" throws
                    ' FormatException, Nothing yields 0, and out-of-range text throws
                    ' OverflowException.
                    Return Convert.ToInt64(Me.Item(intCount).Count)
                End If
            Next
            ' -1 signals that no entry matched, which includes the empty list.
            Return -1
        End Function
#End Region

    End Class
End Namespace
