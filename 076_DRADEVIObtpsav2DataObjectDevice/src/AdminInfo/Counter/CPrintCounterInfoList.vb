' A typed, XML-serializable list of print counter entries built on CollectionBase. Each entry
' pairs a type name with a count held as text. Add, Insert, Remove and the indexer pass straight
' through to the base list. Copy and Equals walk the entries by position, using each entry's own
' Copy and typed Equals. GetByType finds an entry by an enum member's name and turns its count
' text into a Long.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObject.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits CollectionBase

#Region " Constructor "
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Indexer "
        ''' <summary>
        ''' The cast throws InvalidCastException if an object of another type was stored through the
        ''' untyped IList. An index outside 0 to Count-1 raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return CType(MyBase.List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                MyBase.List(index) = Value
            End Set
        End Property

#End Region

#Region " Collection "

        ''' <summary>
        ''' Returns the zero-based position of the new entry. CollectionBase rejects Nothing here
        ''' with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer

            Dim intInterfaceIndex As Integer
            intInterfaceIndex = MyBase.List.Add(value)
            Return (intInterfaceIndex)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove search with Object.Equals, not with the typed Equals
        ''' overload on the entry.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Dim intInterfaceIndex As Integer
            intInterfaceIndex = MyBase.List.IndexOf(value)
            Return (intInterfaceIndex)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Dim bHave As Boolean
            bHave = MyBase.List.Contains(value)
            Return (bHave)
        End Function
#End Region

#Region " Copy "
        ''' <summary>
        ''' Each entry is replaced by its own Copy, and the original order is kept.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList
            Dim objList As New CPrintCounterInfoList
            Dim intCount As Integer
            For intCount = 0 To Count - 1
                objList.Add(Me.Item(intCount).Copy)
            Next
            Return objList
        End Function
#End Region

#Region " Equals "
        ''' <summary>
        ''' Lists are equal only if they have the same count and pairwise equal entries in the same
        ''' order. The same entries in a different order compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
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


#Region " GetByType - TotalPrintCounterType "
        Public Enum ETotalPrintCounterType
            BwTotal = 0
            FullColorTotal
            BiColorTotal
            Total
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

        ''' <summary>
        ''' Entries are matched by comparing Type with the enum member's name, so only the names
        ''' matter and the numeric values are unused. Renaming a member stops it from matching. If
        ''' several entries share a name, the first one wins. Example: an entry with Type
        ''' "FullColorTotal" and Count "1234" makes GetByType(FullColorTotal) return 1234.
        ''' </summary>
        Public Overloads Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long

            Dim strType As String = _Type.ToString
            Dim intCount As Integer
            For intCount = 0 To Me.Count - 1
                If (Me.Item(intCount).Type.Equals(strType)) Then
                    ' Convert.ToInt64 parses the text using the current culture. An empty Count
                    ' throws FormatException, Nothing gives 0, and a value beyond Long range
                    ' throws OverflowException.
                    Return Convert.ToInt64(Me.Item(intCount).Count)
                End If
            Next
            ' -1 means no entry carries that type name; an empty list always gets here.
            Return -1
        End Function
#End Region

    End Class
End Namespace
