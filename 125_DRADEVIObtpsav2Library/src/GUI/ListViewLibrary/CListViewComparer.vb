' IComparer for ListViewItems that sorts on one column, comparing that column's text as a string,
' an integer, a date or an IPv4 address according to a per-column mode array. SortColumn picks the
' column and flips the direction, and Compare applies it.
Namespace GUI.ListViewLibrary
Public Class CListViewComparer
        Implements System.Collections.IComparer

        Public Enum EComparerMode
            [String]
            [Integer]
            DateTime
            IPAddress
        End Enum

        Private myColumn As Integer

        Private myOrder As System.Windows.Forms.SortOrder

        ''' <summary>
        ''' One entry per column index; columns past the end of the array, or every column when the
        ''' array is Nothing, compare as strings.
        ''' </summary>
        Private myColumnModes As CListViewComparer.EComparerMode()

        ''' <summary>
        ''' Clicking the same column again switches Ascending to Descending and back, with None
        ''' becoming Ascending; choosing a different column always starts at Ascending.
        ''' </summary>
        Public Sub SortColumn(ByVal column As Integer)
            If myColumn = column Then
                If myOrder = Windows.Forms.SortOrder.Ascending Then
                    myOrder = Windows.Forms.SortOrder.Descending
                ElseIf myOrder = Windows.Forms.SortOrder.None Then
                    myOrder = Windows.Forms.SortOrder.Ascending
                ElseIf myOrder = Windows.Forms.SortOrder.Descending Then
                    myOrder = Windows.Forms.SortOrder.Ascending
                End If
            Else
                myOrder = Windows.Forms.SortOrder.Ascending
            End If
            myColumn = column
        End Sub

        ''' <summary>
        ''' Private so that every instance is created with a mode array.
        ''' </summary>
        Private Sub New()

        End Sub

        Public Sub New(ByVal _ColumnMode As CListViewComparer.EComparerMode())
            Me.myColumnModes = _ColumnMode
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim result As Integer = 0

            Dim itemX As System.Windows.Forms.ListViewItem = DirectCast(x, System.Windows.Forms.ListViewItem)

            Dim itemY As System.Windows.Forms.ListViewItem = DirectCast(y, System.Windows.Forms.ListViewItem)

            Dim _KindOfSort As EComparerMode

            ' _KindOfSort keeps its default, the first member String, when no mode is defined for
            ' this column.
            If Me.myColumnModes IsNot Nothing AndAlso Me.myColumnModes.Length > Me.myColumn Then
                _KindOfSort = Me.myColumnModes(Me.myColumn)
            End If

            Select Case _KindOfSort
                Case EComparerMode.String

                    result = [String].Compare(itemX.SubItems(Me.myColumn).Text, itemY.SubItems(Me.myColumn).Text)
                Case EComparerMode.Integer
                    ' Both cells must hold text that Integer.Parse accepts.
                    result = Integer.Parse(itemX.SubItems(Me.myColumn).Text).CompareTo(Integer.Parse(itemY.SubItems(Me.myColumn).Text))
                Case EComparerMode.DateTime
                    ' DateTime.Parse reads the text with the current culture's formats.
                    result = DateTime.Compare(DateTime.Parse(itemX.SubItems(Me.myColumn).Text), DateTime.Parse(itemY.SubItems(Me.myColumn).Text))
                Case EComparerMode.IPAddress
                    ' Padding each octet makes string order match numeric order.
                    result = [String].Compare(FormatIp(itemX.SubItems(Me.myColumn).Text), FormatIp(itemY.SubItems(Me.myColumn).Text))
            End Select

            ' Before SortColumn is first called the order is None, so every pair compares equal
            ' and the list keeps its order.
            If Me.myOrder = Windows.Forms.SortOrder.Descending Then
                result *= -1
            ElseIf Me.myOrder = Windows.Forms.SortOrder.None Then
                result = 0
            End If
            Return result

        End Function

        Public ReadOnly Property Order() As System.Windows.Forms.SortOrder
            Get
                Return Me.myOrder
            End Get
        End Property

        Private Function FormatIp(ByVal _ip As String) As String
            Dim buff() As String = _ip.Split(CChar("."))
            For i As Integer = 0 To buff.Length - 1
                If IsNumeric(buff(i)) Then
                    buff(i) = CInt(buff(i)).ToString("000")
                End If
            Next i
            Return String.Join(".", buff)
        End Function


    End Class
End Namespace
