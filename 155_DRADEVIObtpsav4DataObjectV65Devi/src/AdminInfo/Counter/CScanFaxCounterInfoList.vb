' Keeps scan and fax counter entries in a CollectionBase-backed list and offers a lookup by
' counter kind. ETotalScanFaxCounterType groups document read, fax, scan-print, Docx/Xlsx/Pptx and
' send counters. GetByType matches a member name against each entry's Type. Copy and Equals work
' through the entries by index, using each entry's own Copy and Equals.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The blank lines only group members, and the values still run upward from 0 without gaps.
        ''' GetByType uses the names, not the values, so reordering members does not change what it
        ''' finds.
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

            ''' <summary>
            ''' Docx, Xlsx and Pptx each have an OcrOff and an OcrOn member, so each pairing is a
            ''' separate counter with its own Type text.
            ''' </summary>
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

        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return DirectCast(List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal value As Parameter.CScanFaxCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CScanFaxCounterInfoList
            Dim objInfo As New CScanFaxCounterInfoList()
            Dim intLoopCount As Integer

            For intLoopCount = 0 To Me.Count - 1
                ' The new list is filled with Add in order, so each copied entry lands at the same
                ' index as its source.
                objInfo.Add(Me.Item(intLoopCount).Copy())
            Next

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            Dim intLoopCount As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For intLoopCount = 0 To Me.Count - 1
                If objInfo.Item(intLoopCount).Equals(Me.Item(intLoopCount)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Returns the Count of the first entry matching the kind's name, or -1 when nothing
        ''' matches; for example, FaxSend finds the entry whose Type is "FaxSend". The comparison is
        ''' case-sensitive, so a Type of "Faxsend" would not match.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim strType As String = _Type.ToString()
            Dim iLoopCount As Integer
            For iLoopCount = 0 To Me.Count - 1
                If Me.Item(iLoopCount).Type.Equals(strType) Then
                    Return Convert.ToInt64(Me.Item(iLoopCount).Count)
                End If
            Next
            Return -1
        End Function
    End Class
End Namespace
