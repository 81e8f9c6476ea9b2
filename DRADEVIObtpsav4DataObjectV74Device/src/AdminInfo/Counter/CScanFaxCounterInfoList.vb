' Typed CollectionBase list of scan and fax counters with a Copy that copies each item, a
' positional Equals and two lookups by counter name. Both lookups convert an enum member to its
' name and scan the items from the start for the first Type equal to it, returning that Count as
' Long or -1. The two enums list overlapping names in different orders, so their numeric values
' disagree, but the lookups depend only on the names.
Option Strict On

Imports System.Collections.Generic

Namespace AdminInfo.Counter

    ''' <summary>
    ''' スキャン＆ファックス関連情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' 累計部数種類
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' Members are numbered from 0 in order. Names such as DocxOcrOn or ScanSendColorTotal
            ''' must match the items' Type strings character for character, including case.
            ''' </summary>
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

        ''' <summary>
        ''' 累計部数種類(Solrovik-S用)
        ''' </summary>
        Public Enum ETotalScanFaxCounterTypeForSolrovikS
            ''' <summary>
            ''' Holds a subset of the names above in its own order. PptxOcrOff is 6 here but 12 in
            ''' the other enum, and casting 6 across gives ScanPrintBwLarge, so convert between the
            ''' two by name, not by number.
            ''' </summary>
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            ScanPrintBwTotal
            ScanPrintColorTotal
            PptxOcrOff
            ScanPrintBwLarge
            ScanPrintColorLarge
            NetworkFaxSendBWTotal
            NetworkFaxSendColorTotal
            ScanSendBWTotal
            ScanSendColorTotal
        End Enum

        Public Sub New()
        End Sub

        ''' <summary>
        ''' An out-of-range index throws ArgumentOutOfRangeException, and the CType fails for an
        ''' element that is not a CScanFaxCounterInfo.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo
            Get
                Return CType((List(index)), Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal value As Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index the item landed at. This Add and the Integer indexer are what
        ''' XmlSerializer relies on to fill the list when reading XML.
        ''' </summary>
        Public Function Add(ByVal value As Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Throws ArgumentException from CollectionBase when the value is absent.
        ''' </summary>
        Public Sub Remove(ByVal value As Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CScanFaxCounterInfoList

            ' Each entry is added as the result of its own Copy call, keeping index order.
            Dim objCopied As New CScanFaxCounterInfoList

            For i As Integer = 0 To Count - 1
                objCopied.Add(Me.Item(i).Copy)
            Next

            Return (objCopied)

        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True (同一) , False (異なる)</returns>
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean

            ' Nothing or a different length returns False before any item is touched. The loop
            ' then returns at the first position whose items differ.
            If objInfo Is Nothing Then Return (False)

            If objInfo.Count <> Me.Count Then Return (False)

            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next

            Return (True)

        End Function

        ''' <summary>
        ''' 累計部数種類による検索
        ''' </summary>
        ''' <param name="_Type">累計部数種類</param>
        ''' <returns>累計部数</returns>
        Public Function GetByTypeSolrovikSDevice(ByVal _Type As CScanFaxCounterInfoList.ETotalScanFaxCounterTypeForSolrovikS) As Long
            ' Example: PptxOcrOff turns into "PptxOcrOff". An item with that Type and Count 40
            ' makes this return 40, and with no such item the result is -1.
            Dim s As String = _Type.ToString

            For i As Integer = 0 To Count - 1
                If Me.Item(i).Type.Equals(s) Then
                    Return (Convert.ToInt64(Me.Item(i).Count))
                End If
            Next

            Return (-1)
        End Function

        ''' <summary>
        ''' 累計部数種類による検索
        ''' </summary>
        ''' <param name="_Type">累計部数種類</param>
        ''' <returns>累計部数</returns>
        Public Function GetByType(ByVal _Type As CScanFaxCounterInfoList.ETotalScanFaxCounterType) As Long

            ' Only the name of _Type is used, so GetByType(PptxOcrOff) finds the same entry as the
            ' shorter enum's PptxOcrOff. When Types repeat, the first one in the list decides.
            Dim s As String = _Type.ToString

            ' Same search as GetByTypeSolrovikSDevice, over the full set of names.
            For i As Integer = 0 To Count - 1
                If Me.Item(i).Type.Equals(s) Then
                    Return (Convert.ToInt64(Me.Item(i).Count))
                End If
            Next

            Return (-1)

        End Function

    End Class

End Namespace
