' Typed CollectionBase list of CCopyCounterInfo entries, with an ordered Copy and Equals and a
' lookup that reads a total by counter kind. GetByType turns an ETotalCopyCounterType member into
' its name and scans for the first entry whose Type string equals that name. Entries are therefore
' matched by text, never by the enum's number.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "集計項目"
        ''' <summary>
        ''' Only the member names matter to GetByType. Renaming a member changes which Type string
        ''' it finds, while the numeric values are never compared.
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
#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "インデクサ"
        ''' <summary>
        ''' Reads cast the stored object back to CCopyCounterInfo; an index outside 0 to Count-1
        ''' throws ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
            Get
                Return CType(Me.List(index), DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "Add"
        ''' <summary>
        ''' Returns the zero-based index of the added entry; CollectionBase's validation rejects
        ''' Nothing.
        ''' </summary>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function
#End Region

#Region "IndexOf"
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function
#End Region

#Region "Insert"
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
            Me.List.Insert(index, value)
        End Sub
#End Region

#Region "Remove"
        ''' <summary>
        ''' CollectionBase throws ArgumentException if value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo)
            Me.List.Remove(value)
        End Sub
#End Region

#Region "Contains"
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function
#End Region

#Region "Copy"
        Public Function Copy() As CCopyCounterInfoList
            Dim objResult As New CCopyCounterInfoList

            For i As Integer = 0 To Me.Count - 1
                objResult.Add(item(i).Copy())
            Next

            Return (objResult)
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Two lists are equal only with the same length and pairwise Equals in index order; a
        ''' Nothing argument returns False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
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
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' Enum.ToString yields the member name, so FullColorLarge gives "FullColorLarge". An
            ' integer that maps to no member gives its digits, which match only an entry whose
            ' Type is that exact text.
            Dim _string As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' Matching is ordinal and case-sensitive. The first matching entry wins, so later
                ' entries with the same Type are ignored.
                If (Me.item(i).Type.Equals(_string)) Then
                    ' Converts the entry's Count with Convert.ToInt64. A value that cannot be
                    ' converted throws instead of falling through to -1.
                    Return (Convert.ToInt64(Me.item(i).Count))
                End If
            Next

            ' -1 marks a kind that is not present, so callers must check for it before using the
            ' result as a count.
            Return (-1)
        End Function
#End Region

    End Class

End Namespace
