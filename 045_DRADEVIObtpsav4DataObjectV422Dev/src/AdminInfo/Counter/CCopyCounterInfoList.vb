' Keeps an ordered list of copy counter records on CollectionBase with typed accessors, and looks
' up a total counter by kind. Copy and Equals work element by element in index order. GetByType
' turns an ETotalCopyCounterType value into its member name and searches the list for a record
' whose Type text matches. It returns that record's Count as Long, or -1 when no record matches.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Counter")> Public Class CCopyCounterInfoList
        Inherits CollectionBase

#Region " Collection "

        Default Public Property Item(ByVal index As Integer) As Counter.Parameter.CCopyCounterInfo
            Get
                ' CType throws InvalidCastException if an element of another type was placed in
                ' the list through the untyped IList interface.
                Return CType(List(index), Counter.Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As Counter.Parameter.CCopyCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Counter.Parameter.CCopyCounterInfo) As Integer

            Const METHOD_NAME As String = "Add()"

            ' Returns the new element's index; CollectionBase throws ArgumentNullException for
            ' Nothing.
            Return Me.List.Add(value)

        End Function

        Public Function IndexOf(ByVal value As Counter.Parameter.CCopyCounterInfo) As Integer

            Const METHOD_NAME As String = "IndexOf()"

            Return Me.List.IndexOf(value)

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Counter.Parameter.CCopyCounterInfo)

            Const METHOD_NAME As String = "Insert()"

            Me.List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As Counter.Parameter.CCopyCounterInfo)

            Const METHOD_NAME As String = "Remove()"

            Me.List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As Counter.Parameter.CCopyCounterInfo) As Boolean

            Const METHOD_NAME As String = "Contains()"

            Return Me.List.Contains(value)

        End Function

#End Region

#Region " Copy "

        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CCopyCounterInfoList

            Const METHOD_NAME As String = "Copy()"

            Dim objInfoList As New CCopyCounterInfoList
            Dim index As Integer

            For index = 0 To Me.Count - 1
                ' Each element is replaced by its own Copy in index order, so the new list keeps
                ' the same positions.
                objInfoList.Add(Me.Item(index).Copy)
            Next

            Return objInfoList

        End Function

#End Region

#Region " Equals "

        '-------------------------------------------------------------------------------
        '   equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            Const METHOD_NAME As String = "Equals"

            Dim index As Integer

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For index = 0 To Me.Count - 1
                ' Elements are matched position by position, so the same elements in a different
                ' order compare unequal.
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
            Next

            Return True

        End Function

#End Region

        ''' <summary>
        ''' GetByType uses only the member names, comparing their text with each record's Type; the
        ''' numeric values play no part there, but renaming a member changes which record it finds.
        ''' </summary>
        Public Enum ETotalCopyCounterType
            BwTotal = 0
            FullColorTotal = 1
            MonoColorTotal = 2
            BiColorTotal = 3
            BwLarge = 4
            FullColorLarge = 5
            MonoColorLarge = 6
            BiColorLarge = 7
        End Enum
        ''' <summary>
        ''' For example, BwLarge becomes "BwLarge", and the first record whose Type is exactly
        ''' "BwLarge" (case-sensitive) has its Count converted to Long. Convert.ToInt64 throws if
        ''' that Count cannot be read as a number. A result of -1 means no record matched, not a
        ''' count.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            Dim DisplayName As String = _Type.ToString
            Dim Count As Integer
            For Count = 0 To Me.Count - 1
                If Me.Item(Count).Type.Equals(DisplayName) Then
                    Return Convert.ToInt64(Me.Item(Count).Count)
                End If
            Next
            Return -1
        End Function
    End Class

End Namespace
