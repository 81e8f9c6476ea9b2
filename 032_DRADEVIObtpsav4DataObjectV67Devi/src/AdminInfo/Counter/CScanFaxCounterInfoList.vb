' Typed CollectionBase list of CScanFaxCounterInfo entries covering document reading, fax, scan
' printing, OCR output and send counters. Members forward to the base List, and Copy and Equals
' walk the entries by index using each entry's own methods. GetByType finds a count by matching an
' enum member's name against each entry's Type text.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "集計項目"
        ''' <summary>
        ''' Names, not numbers, drive GetByType. Each member must be spelled exactly as the Type
        ''' text it should find, including case, as in NetworkFaxSendBWTotal.
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            DocumentReadTotal = 0
            DocumentReadLarge = 1
            FaxReceive = 2
            FaxSend = 3
            ScanPrintBwTotal = 4
            ScanPrintColorTotal = 5
            ScanPrintBwLarge = 6
            ScanPrintColorLarge = 7
            DocxOcrOff = 8
            DocxOcrOn = 9
            XlsxOcrOff = 10
            XlsxOcrOn = 11
            PptxOcrOff = 12
            PptxOcrOn = 13
            NetworkFaxSendBWTotal = 14
            NetworkFaxSendColorTotal = 15
            ScanSendBWTotal = 16
            ScanSendColorTotal = 17
        End Enum
#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "インデクサ"
        ''' <summary>
        ''' Reads cast the stored object back to CScanFaxCounterInfo; an index outside 0 to Count-1
        ''' throws ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo
            Get
                Return CType(Me.List(index), DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "Add"
        ''' <summary>
        ''' Returns the new entry's index; CollectionBase refuses Nothing.
        ''' </summary>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function
#End Region

#Region "IndexOf"
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function
#End Region

#Region "Insert"
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
            Me.List.Insert(index, value)
        End Sub
#End Region

#Region "Remove"
        ''' <summary>
        ''' CollectionBase throws ArgumentException if value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
            Me.List.Remove(value)
        End Sub
#End Region

#Region "Contains"
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function
#End Region

#Region "Copy"
        ''' <summary>
        ''' Builds a new list by calling Copy on each entry in order.
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim objResult As New CScanFaxCounterInfoList

            For i As Integer = 0 To Me.Count - 1
                objResult.Add(item(i).Copy())
            Next

            Return (objResult)
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Returns False for Nothing or a Count mismatch, then compares entries pairwise by index.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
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
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            ' For example, DocxOcrOn becomes the text "DocxOcrOn".
            Dim _string As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' The first exact match wins. Matching is ordinal, so an entry typed "docxocron"
                ' would not be found.
                If (Me.item(i).Type.Equals(_string)) Then
                    ' Convert.ToInt64 converts the entry's Count; a value it cannot convert
                    ' throws.
                    Return (Convert.ToInt64(Me.item(i).Count))
                End If
            Next

            ' Returns -1 when no entry has this Type.
            Return (-1)
        End Function
#End Region

    End Class

End Namespace
