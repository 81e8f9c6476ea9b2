' Three typed CollectionBase lists hold total, print and scan/fax counter entries, each entry
' being a Type/Count string pair. Every list has typed Add, Insert, Remove, IndexOf and Contains,
' a Copy that copies each element, and an order-sensitive Equals. The GetByType-style methods turn
' an enum member into its name and find the first entry whose Type equals that name exactly. They
' then parse that entry's Count as a 64-bit integer, returning -1 when nothing matches. The enums
' therefore matter only through their member names, not their numeric values.
Option Strict On

Imports Task.Serialization.Serializer

Namespace AdminInfo.Counter

#Region "TotalCounterInfoList"

    ''' <summary>
    ''' list of total counter
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter")> Public Class CTotalCounterInfoList
        Inherits CollectionBase
        ''' <summary>
        ''' Casts the element of the untyped inner list. The cast cannot fail for items added
        ''' through the typed members, and an index outside 0..Count-1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return CType(List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position where the item was appended. Duplicate entries are
        ''' accepted.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' The element classes overload Equals for their own type but do not override
        ''' Object.Equals. IndexOf, Contains and Remove therefore find only the very same instance:
        ''' Contains(x.Copy()) is False even though x.Equals(x.Copy()) is True.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list and appends each element's Copy in order, so the result shares no
        ''' element instances with this list. An empty list yields an empty list.
        ''' </summary>
        Public Function Copy() As CTotalCounterInfoList
            Dim objList As New CTotalCounterInfoList
            For iLoop As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(iLoop).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Two lists are equal only when they have the same length and the elements at each index
        ''' are equal under the element's typed Equals. The same entries in a different order
        ''' compare unequal, and a Nothing argument yields False.
        ''' </summary>
        Public Overloads Function [Equals](ByVal objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For iLoop As Integer = 0 To Me.Count - 1
                If objInfo.Item(iLoop).Equals(Me.Item(iLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Only the member names are used, by GetByType, which compares them with the stored Type
        ''' strings. Reordering the members would not change lookups, but renaming one would stop it
        ''' from matching.
        ''' </summary>
        Public Enum ETotalCounterType2
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
            PrintPageTotal
            PaperSizeA3
            PaperSizeA4
            PaperSizeB4
            PaperSizeB5
            PaperSizeStatement
            PaperSizeLetter
            PaperSizeLegal
            PaperSizeLedger
            PaperSizeLong
            PaperSizeJapaneseDoublePostCard
            PaperSizeIn8x10
            PaperSizeIn8_1_2x12_11_16
            PaperSizeIn8x10_1_2
            PaperSizeOther
            Nin12in1
            Nin14in1
            Nin1Other
            PaperTypeNormal
            PaperTypeNotDuplex
            PaperTypeUser
            PaperTypeOther
        End Enum

        ''' <summary>
        ''' get total counter info by type
        ''' </summary>
        ''' <param name="_Type">type of total counter</param>
        ''' <returns>count</returns>
        ''' <remarks>if counter type is not defined, return -1</remarks>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Int64
            ' For example, ETotalCounterType2.DuplexTotal becomes "DuplexTotal", which must match
            ' an entry's Type exactly, including case.
            Dim strType As String = _Type.ToString
            For iLoop As Integer = 0 To Me.Count - 1
                ' The loop stops at the first matching entry, so if two entries share a Type, the
                ' later one is never returned.
                If Me.Item(iLoop).Type.Equals(strType) = True Then
                    ' Count is stored as text, and Convert.ToInt64 needs decimal integer text:
                    ' "120345" gives 120345. The default empty string raises FormatException, and
                    ' a value beyond the Int64 range raises OverflowException.
                    Return Convert.ToInt64(Me.Item(iLoop).Count)
                End If
            Next
            ' This sentinel means no entry matched. A stored count of "-1" would look the same to
            ' the caller.
            Return -1 'data not found
        End Function

    End Class

#End Region

#Region "CPrintCounterInfoList"

    ''' <summary>
    ''' list of Print counter
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter")> Public Class CPrintCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' GetByType looks these names up in the entries' Type strings.
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
            BwLongSize
            FullColorLongSize
            BiColorLongSize
        End Enum

        ''' <summary>
        ''' Repeats the first six names of ETotalPrintCounterType in the same order, without the
        ''' long-size members. Both lookups match by name, so BwTotal from either enum finds the
        ''' same entry.
        ''' </summary>
        Public Enum ETotalPrintCounterTypeA4
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return CType(List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies element by element in list order, the same way the total counter list does.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList
            Dim objList As New CPrintCounterInfoList
            For iLoop As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(iLoop).Copy)
            Next
            Return objList
        End Function

        Public Overloads Function [Equals](ByVal objInfo As CPrintCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For iLoop As Integer = 0 To Me.Count - 1
                If objInfo.Item(iLoop).Equals(Me.Item(iLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' get print counter(means total count) by type
        ''' </summary>
        ''' <param name="_Type">type of print count</param>
        ''' <returns>count</returns>
        ''' <remarks>if counter type is not defined, return -1</remarks>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Int64
            ' Uses the same first-match lookup by member name. FullColorLarge searches for the
            ' Type "FullColorLarge", and that entry's Count must parse as Int64.
            Dim strType As String = _Type.ToString
            For iLoop As Integer = 0 To Me.Count - 1
                If Me.Item(iLoop).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(iLoop).Count)
                End If
            Next
            Return -1 'data not found
        End Function

        ''' <summary>
        ''' get print counter(means total count) by type
        ''' </summary>
        ''' <param name="_Type">type of print count</param>
        ''' <returns>count</returns>
        ''' <remarks>if counter type is not defined, return -1</remarks>
        Public Function GetByTypeA4(ByVal _Type As ETotalPrintCounterTypeA4) As Int64
            ' The search is identical to GetByType. The narrower parameter type only limits which
            ' names a caller can ask for.
            Dim strType As String = _Type.ToString
            For iLoop As Integer = 0 To Me.Count - 1
                If Me.Item(iLoop).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(iLoop).Count)
                End If
            Next
            Return -1 'data not found
        End Function

    End Class

#End Region

#Region "CScanFaxCounterInfoList"

    ''' <summary>
    ''' list of ScanFax counter
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter")> Public Class CScanFaxCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' The OCR members come in Off/On pairs for each document format. Like every other member,
        ''' each name is looked up as an entry's Type string.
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

        ''' <summary>
        ''' 18.5.X_SolrovikSDevice Conf_OT-8160
        ''' Hard Layer will return number similar and
        ''' in sequence of ETotalScanFaxCounterType
        ''' for SolrovikS but you will be need to remove
        ''' something in the middle, so this enum define
        ''' to avoid magic number.
        ''' </summary>
        Public Enum ETotalScanFaxCounterTypeForSolrovikS
            ''' <summary>
            ''' Holds 13 of the 18 names of ETotalScanFaxCounterType, in a different order, and
            ''' leaves out DocxOcrOff, DocxOcrOn, XlsxOcrOff, XlsxOcrOn and PptxOcrOn. PptxOcrOff
            ''' sits at position 6 here but at position 12 in the full enum. Because the lookup
            ''' converts the member to its name, that position never affects which entry is found.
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

        Default Public Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return CType(List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CScanFaxCounterInfoList
            Dim objList As New CScanFaxCounterInfoList
            For iLoop As Integer = 0 To Me.Count - 1
                objList.Add(Me.Item(iLoop).Copy)
            Next
            Return objList
        End Function

        Public Overloads Function [Equals](ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For iLoop As Integer = 0 To Me.Count - 1
                If objInfo.Item(iLoop).Equals(Me.Item(iLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' get ScanFax counter by type
        ''' </summary>
        ''' <param name="_Type">type of ScanFax count</param>
        ''' <returns>count</returns>
        ''' <remarks>if counter type is not defined, return -1</remarks>
        ''' Count Remove PPTX ORC for SolrovikS 
        Public Function GetByTypeSolrovikSDevice(ByVal _Type As ETotalScanFaxCounterTypeForSolrovikS) As Int64
            ' Matches by name exactly as GetByType does, so PptxOcrOff from either enum finds the
            ' same entry. Entries whose Type is one of the five absent names cannot be requested
            ' through this method.
            Dim strType As String = _Type.ToString
            For iLoop As Integer = 0 To Me.Count - 1
                If Me.Item(iLoop).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(iLoop).Count)
                End If
            Next
            Return -1 'data not found
        End Function

        ''' <summary>
        ''' get ScanFax counter by type
        ''' </summary>
        ''' <param name="_Type">type of ScanFax count</param>
        ''' <returns>count</returns>
        ''' <remarks>if counter type is not defined, return -1</remarks>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Int64
            ' The first entry whose Type equals the member name wins, and -1 means none did. A
            ' Count that does not parse raises an exception instead.
            Dim strType As String = _Type.ToString
            For iLoop As Integer = 0 To Me.Count - 1
                If Me.Item(iLoop).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(iLoop).Count)
                End If
            Next
            Return -1 'data not found
        End Function

    End Class

#End Region

End Namespace
