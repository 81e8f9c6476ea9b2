' Keeps an ordered, typed list of CScanFaxCounterInfo entries and reads one counter's value by
' enum member. GetByType takes the member's name and returns the Count of the first entry whose
' Type is exactly that string, or -1 if none is. Copy clones each entry in order, and Equals
' compares entries by position.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
    ''' <summary>
    ''' <para>Description       : Scan and fax counter information</para>
    ''' <para>Created on        : 04/29/2010</para>
    ''' <para>Modification Hist: N/A</para>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' The member names are the keys and are compared case-sensitively. NetworkFaxSendBWTotal
        ''' and ScanSendBWTotal spell "BW" in capitals, so entries must use that exact casing,
        ''' unlike "Bw" in the other lists.
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            ScanPrintBwTotal
            ScanPrintColorTotal
            ScanPrintBwLarge
            ScanPrintColorLarge
            DocxOcrOff
            DocxOcrOn
            XlsxOcrOff
            XlsxOcrOn
            PptxOcrOff
            PptxOcrOn
            NetworkFaxSendBWTotal
            NetworkFaxSendColorTotal
            ScanSendBWTotal
            ScanSendColorTotal
        End Enum

        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CScanFaxCounterInfo
            Get
                ' The cast fails at run time if a foreign object was placed in the list through
                ' the untyped IList view.
                Return CType(List(index), CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
            ' CollectionBase throws ArgumentNullException for Nothing and returns the zero-based
            ' slot it used.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CScanFaxCounterInfo)
            ' Throws ArgumentException if the value is not present.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy this instance
        ''' </summary>
        ''' <returns>CScanFaxCounterInfoList</returns>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim retObj As New CScanFaxCounterInfoList()
            Dim cnt As Integer = 0
            ' An empty list gives an empty copy, because the loop never runs.
            While (cnt <= Me.Count - 1)
                retObj.Add(Me.Item(cnt).Copy)
                cnt = cnt + 1
            End While
            Return retObj
        End Function

        ''' <summary>
        ''' Equals CScanFaxCounterInfoList
        ''' </summary>
        ''' <param name="objInfo">Object info</param>
        ''' <returns>True if equals</returns>
        ''' <remarks>N/A</remarks>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            ' Nothing or a different Count returns False before any entry is compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                ' Entries are compared in order, so reordering the list breaks equality.
                If Not objInfo(cnt).Equals(Me.Item(cnt)) Then Return False
                cnt = cnt + 1
            End While
            Return True
        End Function

        ''' <summary>
        ''' Gets the by type.
        ''' </summary>
        ''' <param name="_Type">The type.</param>
        ''' <returns>System.Int64.</returns>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Int64
            ' For example, FaxSend gives "FaxSend", and an entry typed "faxsend" would not match.
            Dim strType As String = _Type.ToString
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                ' The first match returns at once, and later duplicates are ignored.
                If Me.Item(cnt).Type.Equals(strType) Then
                    Return Me.Item(cnt).Count
                End If
                cnt = cnt + 1
            End While
            ' -1 separates a missing counter from a counter of zero.
            Return -1
        End Function

    End Class
End Namespace
