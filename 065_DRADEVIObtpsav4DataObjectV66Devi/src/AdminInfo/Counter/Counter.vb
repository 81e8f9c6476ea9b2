' Models device usage counters. Four CollectionBase lists hold print, scan/fax, copy and
' paper-sheet counter entries. CDetailCounterInfo pairs a by-size list with a by-mode list, and
' CEcoIndex holds three string figures. Every list offers typed access, a Copy built from each
' entry's own Copy, and an order-sensitive Equals. Each list also has GetByType, which turns a
' member of its nested enum into that member's name and returns the Count of the first entry whose
' Type text equals the name, or -1. Lookups therefore depend on the enum member names, not their
' numbers, matching the Type strings held in the entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

#Region "Total Counter Info"

    ''' <summary>
    ''' Print Total Type
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor, and it treats the class as a
        ''' collection through the Integer indexer and Add.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' accessor to a CPrintCounterInfoList.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CPrintCounterInfo
            Get
                ' The inner list stores Object, and the value is converted to CPrintCounterInfo on
                ' return. An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return Me.List(index)
            End Get
            Set(ByVal value As CPrintCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        'Implementing Add/IndexOf/Insert
        Public Function Add(ByVal value As CPrintCounterInfo) As Integer
            ' Returns the zero-based position where the entry was appended.
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CPrintCounterInfo) As Integer
            ' Uses the entry's Equals(Object), so unless that method is overridden it finds only
            ' the same instance; the result is -1 when the entry is absent.
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPrintCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPrintCounterInfo)
            ' Removes the entry that the inner list matches through Equals(Object), the same
            ' matching used by IndexOf.
            Me.List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CPrintCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Keeps the entry order. Each entry is duplicated by its own Copy, and a Nothing entry
        ''' throws.
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList
            Dim objData As New CPrintCounterInfoList
            Dim objList As CPrintCounterInfo
            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                objData.Add(Me.Item(nCounter).Copy())
            Next
            Return objData
        End Function

        ''' <summary>
        ''' Two lists are equal only when they have the same count and the entries at each index are
        ''' equal. The count check also keeps objInfo(nCounter) in range.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                If objInfo(nCounter).Equals(Me.Item(nCounter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Walks the list in order and returns at the first entry whose Type equals the enum name
        ''' exactly (ordinal, case-sensitive). For example, FullColorLarge looks for Type
        ''' FullColorLarge, and an entry with Count 1234 gives 1234. With no match the result is -1,
        ''' which is also what a stored Count of -1 would return. Count goes through
        ''' Convert.ToInt64, which throws if it cannot convert the value, and an entry with a
        ''' Nothing Type throws.
        ''' </summary>
        Public Overloads Function GetByType(ByVal _Type As ETotalPrintCounterType) As Int64
            ' ToString gives the member's name, such as BwTotal, not its number 0.
            Dim strType = _Type.ToString

            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                If Me.Item(nCounter).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(nCounter).Count)
                End If
            Next

            Return -1
        End Function

        ''' <summary>
        ''' define total type
        ''' </summary>
        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' GetByType uses only the names. Renaming a member changes which Type it finds, while
            ''' reordering or renumbering does not.
            ''' </summary>
            BwTotal = 0
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
            BwLongSize
            FullColorLongSize
            BiColorLongSize
        End Enum

    End Class

    ''' <summary>
    ''' Scanfax total counter info type
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Needed by XmlSerializer in the same way as the print list's constructor.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' accessor to a CScanFaxCounterInfoList.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CScanFaxCounterInfo
            Get
                Return Me.List(index)
            End Get
            Set(ByVal value As CScanFaxCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        'Implementing Add/IndexOf/Insert
        Public Function Add(ByVal value As CScanFaxCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CScanFaxCounterInfo) As Integer
            ' Matches by Equals(Object), as in the print list, not by the typed
            ' CScanFaxCounterInfo comparison.
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CScanFaxCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CScanFaxCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CScanFaxCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list in the same order from each entry's own Copy.
        ''' </summary>
        Public Function Copy() As CScanFaxCounterInfoList
            Dim objData As New CScanFaxCounterInfoList
            Dim objList As CScanFaxCounterInfo
            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                objData.Add(Me.Item(nCounter).Copy())
            Next
            Return objData
        End Function

        ''' <summary>
        ''' The pairwise check calls the entry Equals on objInfo's element, with this list's element
        ''' as the argument.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                If objInfo(nCounter).Equals(Me.Item(nCounter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Uses the same first-match lookup as the print list. For example, FaxSend returns the
        ''' Count of the first entry whose Type is FaxSend, or -1.
        ''' </summary>
        Public Overloads Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Int64
            Dim strType = _Type.ToString

            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                If Me.Item(nCounter).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(nCounter).Count)
                End If
            Next

            Return -1
        End Function

        ''' <summary>
        ''' define total type
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' The blank lines only group the members. Numbering continues unbroken from 0, and
            ''' GetByType uses only the names.
            ''' </summary>
            DocumentReadTotal = 0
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
    End Class

    ''' <summary>
    ''' Copy total counter inf type
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Parameterless, as XmlSerializer requires.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' accessor to a CCopyCounterInfoList.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
            Get
                Return Me.List(index)
            End Get
            Set(ByVal value As CCopyCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        'Implementing Add/IndexOf/Insert
        Public Function Add(ByVal value As CCopyCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
            ' Returns -1 when no entry matches through Equals(Object).
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CCopyCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CCopyCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Each entry is copied through its own Copy, and a Nothing entry throws.
        ''' </summary>
        Public Function Copy() As CCopyCounterInfoList
            Dim objData As New CCopyCounterInfoList
            Dim objList As CCopyCounterInfo
            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                objData.Add(Me.Item(nCounter).Copy())
            Next
            Return objData
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                If objInfo(nCounter).Equals(Me.Item(nCounter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' For example, MonoColorLarge is matched only by an entry whose Type is exactly
        ''' MonoColorLarge. The lowercase text monocolorlarge would not match, and the result would
        ''' be -1.
        ''' </summary>
        Public Overloads Function GetByType(ByVal _Type As ETotalCopyCounterType) As Int64
            Dim strType = _Type.ToString

            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                If Me.Item(nCounter).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(nCounter).Count)
                End If
            Next

            Return -1
        End Function

        ''' <summary>
        ''' copy total counter type
        ''' </summary>
        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' MonoColorTotal sits between FullColorTotal and BiColorTotal, so BiColorTotal is 3
            ''' here but 2 in ETotalPrintCounterType. Do not convert between the two enums by
            ''' number.
            ''' </summary>
            BwTotal = 0
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum

    End Class

    ''' <summary>
    ''' paper sheet type
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        ''' <summary>
        ''' accessor to a CPaperSheetInfoList.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CPaperSheetCounterInfo
            Get
                ' The entries are CPaperSheetCounterInfo objects, and an out-of-range index throws
                ' ArgumentOutOfRangeException.
                Return Me.List(index)
            End Get
            Set(ByVal value As CPaperSheetCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        'Implementing Add/IndexOf/Insert
        Public Function Add(ByVal value As CPaperSheetCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CPaperSheetCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPaperSheetCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPaperSheetCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CPaperSheetCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies in order through each entry's Copy.
        ''' </summary>
        Public Function Copy() As CPaperSheetInfoList
            Dim objData As New CPaperSheetInfoList
            Dim objList As CPaperSheetCounterInfo
            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                objData.Add(Me.Item(nCounter).Copy())
            Next
            Return objData
        End Function

        ''' <summary>
        ''' Equal counts are required before the index-by-index comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                If objInfo(nCounter).Equals(Me.Item(nCounter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' For each entry in order, the lookup first tries the exact name. For PaperSizeLong only,
        ''' it also accepts the Type Long, so whichever of the two forms comes first wins. For
        ''' example, PaperSizeLong with an entry of Type Long and Count 50 returns 50, while A4
        ''' never matches Long.
        ''' </summary>
        Public Overloads Function GetByType(ByVal _Type As EPaperSheetType) As Int64
            Dim strType = _Type.ToString

            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                If Me.Item(nCounter).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(nCounter).Count)
                ElseIf strType = "PaperSizeLong" And Me.Item(nCounter).Type.Equals("Long") = True Then
                    Return Convert.ToInt64(Me.Item(nCounter).Count)
                End If
            Next

            Return -1
        End Function

        ''' <summary>
        ''' define paper sheet type
        ''' </summary>
        Public Enum EPaperSheetType
            PrintPageTotal = 0
            A3
            A4
            B4
            B5
            Statement
            Letter
            Legal
            Ledger
            ''' <summary>
            ''' GetByType also finds this member under the Type text Long.
            ''' </summary>
            PaperSizeLong
            Other
        End Enum

    End Class

    ''' <summary>
    ''' detail counter info type
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
        'By size(paper size and color type)
        Private myBySizeCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList

        ''' <summary>
        ''' Starts as a new empty list, so Copy and Equals can call into it; assigning Nothing makes
        ''' both of them throw.
        ''' </summary>
        Public Property BySizeCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = value
            End Set
        End Property

        'By Mode(color type and copy, print mode)
        Private myModeCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList

        Public Property ModeCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Counter.Parameter.CModeCounterInfoList)
                myModeCounterInfoList = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Both lists are rebuilt through their own Copy methods, so the result shares neither list
        ''' with this object.
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo
            Dim objData As New CDetailCounterInfo
            With objData
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With
            Return objData
        End Function

        ''' <summary>
        ''' The by-size list is compared before the by-mode list, each through the list type's own
        ''' Equals on the matching property of objInfo. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            With objInfo
                If BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then Return False
                If ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then Return False
            End With

            Return True
        End Function
    End Class
#End Region

#Region "ECO Index: Counter Info"

    ''' <summary>
    ''' eco index info
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex

        ''' <summary>
        ''' The three figures default to the text 0 rather than an empty string. They remain
        ''' strings, and nothing checks that they are numeric.
        ''' </summary>
        Private myColorPrintPage As String = "0"

        Private myDuplexPrint As String = "0"

        Private myPageReduce As String = "0"

        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal value As String)
                myColorPrintPage = value
            End Set
        End Property

        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal value As String)
                myDuplexPrint = value
            End Set
        End Property

        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal value As String)
                myPageReduce = value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies the three strings into a new instance. Strings are immutable, so the copy cannot
        ''' be changed through this object.
        ''' </summary>
        Public Function Copy() As CEcoIndex
            Dim objData As New CEcoIndex
            With objData
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With
            Return objData
        End Function

        ''' <summary>
        ''' Uses text comparison, so 0 and 00 are unequal. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            With objInfo
                If ColorPrintPage.Equals(.ColorPrintPage) = False Then Return False
                If DuplexPrint.Equals(.DuplexPrint) = False Then Return False
                If PageReduce.Equals(.PageReduce) = False Then Return False
            End With

            Return True
        End Function

    End Class

#End Region

End Namespace
