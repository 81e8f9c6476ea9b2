' Typed CollectionBase list of CPrintCounterInfo entries, with an ordered Copy and Equals and two
' lookups that return a print count by kind. Both lookups convert the enum argument to its member
' name. They return the Count of the first entry whose Type equals that text, as a 64-bit integer,
' and return -1 when no entry matches.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "集計項目"
        ''' <summary>
        ''' Member names are the exact Type strings GetByType searches for; the numbers play no part
        ''' in matching.
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal = 0
            FullColorTotal = 1
            BiColorTotal = 2
            BwLarge = 3
            FullColorLarge = 4
            BiColorLarge = 5
            ''' <summary>
            ''' The LongSize kinds exist only in this enum, so they can be requested through
            ''' GetByType but not through GetByTypeA4.
            ''' </summary>
            BwLongSize = 6                    '2011
            FullColorLongSize = 7             '2011
            BiColorLongSize = 8               '2011
        End Enum
        ''' <summary>
        ''' Shares names and numbers with the first six members of ETotalPrintCounterType. Because
        ''' matching is by name, both lookups return the same entry for a shared name.
        ''' </summary>
        Public Enum ETotalPrintCounterTypeA4
            BwTotal = 0
            FullColorTotal = 1
            BiColorTotal = 2
            BwLarge = 3
            FullColorLarge = 4
            BiColorLarge = 5
        End Enum
#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "インデクサ"
        ''' <summary>
        ''' The getter casts the stored object; an out-of-range index throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
            Get
                Return CType(Me.List(index), DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "Add"
        ''' <summary>
        ''' Returns the added entry's zero-based index; CollectionBase's validation rejects Nothing.
        ''' </summary>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function
#End Region

#Region "IndexOf"
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function
#End Region

#Region "Insert"
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
            Me.List.Insert(index, value)
        End Sub
#End Region

#Region "Remove"
        ''' <summary>
        ''' Throws ArgumentException from CollectionBase when value is not present.
        ''' </summary>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo)
            Me.List.Remove(value)
        End Sub
#End Region

#Region "Contains"
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function
#End Region

#Region "Copy"
        ''' <summary>
        ''' Fills a new list by calling Copy on each entry in index order, which preserves the
        ''' order.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList
            Dim objResult As New CPrintCounterInfoList()

            For i As Integer = 0 To Me.Count - 1
                objResult.Add(Me.item(i).Copy())
            Next

            Return (objResult)
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Two lists are equal only with the same Count and pairwise equal entries at each index;
        ''' Nothing returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            If (objInfo Is Nothing) Then Return (False)
            If (objInfo.Count <> Me.Count) Then Return (False)

            With objInfo
                For i As Integer = 0 To Me.Count - 1
                    If (Not .item(i).Equals(Me.item(i))) Then Return (False)
                Next
            End With

            Return (True)
        End Function
#End Region

#Region "GetByType"
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            Dim _string As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' Matches the entry's Type case-sensitively. For example, BiColorLarge searches
                ' for "BiColorLarge" and returns the first such entry's Count, converted by
                ' Convert.ToInt64.
                If (Me.item(i).Type.Equals(_string)) Then
                    Return (Convert.ToInt64(Me.item(i).Count))
                End If
            Next

            ' -1 signals that the list has no entry of that kind.
            Return (-1)
        End Function
        ''' <summary>
        ''' Runs the same scan limited to the A4 enum's six names, with -1 when none matches.
        ''' </summary>
        Public Function GetByTypeA4(ByVal _Type As ETotalPrintCounterTypeA4) As Long
            Dim _string As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If (Me.item(i).Type.Equals(_string)) Then
                    Return (Convert.ToInt64(Me.item(i).Count))
                End If
            Next

            Return (-1)
        End Function
#End Region

    End Class

End Namespace
