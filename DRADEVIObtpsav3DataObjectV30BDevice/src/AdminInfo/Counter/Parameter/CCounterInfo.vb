' Defines three parallel counter entry types, each a Type string paired with a Count string, and
' three typed CollectionBase lists that hold them. The entries sit in the Parameter namespace and
' the lists in its parent, each with its own XML namespace. Each list deep-copies by calling its
' entries' Copy and compares entries pairwise in order. Each list also offers GetByType, which
' turns a member of the list's own enum into its name, finds the first entry whose Type matches
' that text, and parses its Count as a Long, returning -1 when nothing matches. The three entry
' types have the same shape but are not interchangeable between lists.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Entry for one print counter: Type holds a counter name and Count its value as text, and
    ''' CPrintCounterInfoList.GetByType reads both.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo
        ''' <summary>
        ''' Defaults are empty strings rather than Nothing, so Copy and Equals work on a new entry;
        ''' Equals needs both properties to remain non-Nothing.
        ''' </summary>
        Private myType As String = ""
        Private myCount As String = ""

        ''' <summary>
        ''' The brackets let the keyword Type serve as the property name; callers and XmlSerializer
        ''' see it simply as Type.
        ''' </summary>
        Public Property [Type] As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Count As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        '********************************************************************************
        'Function parameters:CPrintCounterInfo.Copy()
        '   Return Type :  CPrintCounterInfo
        '   Comment:copy the print counter information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CPrintCounterInfo
            ' Copies both strings into a new entry; strings are immutable, so later edits to
            ' either entry do not affect the other.
            Dim _Info As New CPrintCounterInfo
            With _Info
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CPrintCounterInfo.Equals(ByVal _Info As CPrintCounterInfo)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            ' objInfo must not be Nothing. Type is checked before Count, each with ordinal,
            ' case-sensitive String.Equals, so "BwTotal" and "bwtotal" are different types, and
            ' "0100" and "100" are different counts.
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Same shape and rules as the print entry, used by CScanFaxCounterInfoList; as a separate
    ''' class, its entries cannot be added to the print list.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo
        Private myType As String = ""
        Private myCount As String = ""

        Public Property [Type] As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Count As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        '********************************************************************************
        'Function parameters:CScanFaxCounterInfo.Copy()
        '   Return Type :  CScanFaxCounterInfo
        '   Comment:copy the scan and fax counter information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CScanFaxCounterInfo
            Dim _Info As New CScanFaxCounterInfo
            With _Info
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CScanFaxCounterInfo.Equals(ByVal _Info As CScanFaxCounterInfo)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            ' Returns False at the first differing field and True when both match; the With block
            ' dereferences objInfo, so it must not be Nothing.
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Entry for CTotalCounterInfoList, with Type and Count text handled exactly as in the other
    ''' two entry types.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo
        Private myType As String = ""
        Private myCount As String = ""

        Public Property [Type] As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Count As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        '********************************************************************************
        'Function parameters:CTotalCounterInfo.Copy()
        '   Return Type :  CTotalCounterInfo
        '   Comment:copy the total counter information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CTotalCounterInfo
            ' Copies field by field, so any field added to this class must also be copied here and
            ' compared in Equals, or it will be lost or ignored.
            Dim _Info As New CTotalCounterInfo
            With _Info
                .Type = Me.Type
                .Count = Me.Count
            End With
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CTotalCounterInfo.Equals(ByVal _Info As CTotalCounterInfo)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace

Namespace AdminInfo.Counter

    ''' <summary>
    ''' Typed list of print entries; its element type and enum keep GetByType limited to print
    ''' counter names, and XmlSerializer rebuilds it through the public Add and the Integer indexer.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits Collections.CollectionBase
        ''' <summary>
        ''' print counter types
        ''' </summary>
        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' GetByType uses each member's name as the Type text to look for, so names must match
            ''' the stored strings exactly; member order and numeric value do not matter for lookup.
            ''' </summary>
            BwTotal
            FullColorTotal
            BiColorTotal
            Total
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum
        ''' <summary>
        ''' The cast succeeds for anything the typed Add or Insert stored; an index out of range
        ''' raises ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal Index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return CType(List(Index),  _
                             Counter.Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                List(Index) = Value
            End Set
        End Property

       
        ''' <summary>
        ''' Returns the new entry's zero-based index. CollectionBase rejects Nothing with
        ''' ArgumentNullException but accepts duplicates, which GetByType resolves by taking the
        ''' first.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Matching uses Object.Equals, which these entries do not override, so only the identical
        ''' instance is found and a value-equal copy returns -1; Contains and Remove behave the same
        ''' way.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase raises ArgumentException when the instance is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        '********************************************************************************
        'Function parameters:CPrintCounterInfoList.Copy()
        '   Return Type :  CPrintCounterInfoList
        '   Comment:copy the print counter information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CPrintCounterInfoList
            ' Each entry is replaced by its own Copy, so editing the copied list's entries leaves
            ' this list untouched; order and count are kept, and an empty list copies to an empty
            ' list.
            Dim _Info As New CPrintCounterInfoList
            For _Index As Integer = 0 To Me.Count - 1
                _Info.Add(Me.Item(_Index).Copy)
            Next
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CPrintCounterInfoList.Equals(ByVal _Info As CPrintCounterInfoList)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            ' Nothing is unequal, and a different count returns False without comparing any
            ' entries.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For _Index As Integer = 0 To Me.Count - 1
                ' The comparison is positional: two lists with the same entries in a different
                ' order are unequal, and the loop stops at the first mismatch.
                If Not objInfo(_Index).Equals(Me.Item(_Index)) Then Return False
            Next
            Return True
        End Function

        '********************************************************************************
        'Function parameters:CPrintCounterInfoList.GetByType(ByVal _Type As ETotalPrintCounterType)
        '   Return Type :  Long
        '   Comment:Get the specified counter 
        '   date:        201011
        '********************************************************************************
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            ' For ETotalPrintCounterType.FullColorLarge, ToString gives "FullColorLarge", which is
            ' compared with each entry's Type.
            Dim _Name As String = _Type.ToString
            For _Index As Integer = 0 To Me.Count - 1
                ' The first match wins. An entry with Type "FullColorLarge" and Count "42" returns
                ' 42. Convert.ToInt64 gives 0 for a Nothing Count, raises FormatException for
                ' empty or non-numeric text, and raises OverflowException beyond the Long range.
                If Me(_Index).Type.Equals(_Name) Then Return Convert.ToInt64(Me.Item(_Index).Count)
            Next
            ' -1 marks a missing type, so callers cannot tell it apart from a stored count of
            ' "-1".
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Typed list of scan/fax entries; it repeats the print list's members over CScanFaxCounterInfo
    ''' and its own enum.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits Collections.CollectionBase

        ''' <summary>
        ''' scan/fax counter types
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' These eleven names are looked up as Type text; because GetByType matches by name, a
            ''' stored Type must equal one of them exactly, for example "FaxReceive".
            ''' </summary>
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            PrintTotal
            FaxPrintTotal
            ScanPrintBwTotal
            ScanPrintColorTotal
            PrintLarge
            ScanPrintBwLarge
            ScanPrintColorLarge
        End Enum

        ''' <summary>
        ''' Setting an element replaces it in place without changing Count; out-of-range indexes
        ''' raise ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal Index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                Return CType(List(Index),  _
                             Counter.Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                List(Index) = Value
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

        ''' <summary>
        ''' Removal finds entries by reference, so pass the instance held in the list, not one made
        ''' with Copy.
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        '********************************************************************************
        'Function parameters:CScanFaxCounterInfoList.Copy()
        '   Return Type :  CScanFaxCounterInfoList
        '   Comment:copy the scan/fax counter information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CScanFaxCounterInfoList
            ' Copies entries in index order into a new list; the new list shares no entry objects
            ' with this one.
            Dim _Info As New CScanFaxCounterInfoList
            For _Index As Integer = 0 To Me.Count - 1
                _Info.Add(Me.Item(_Index).Copy)
            Next
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CScanFaxCounterInfoList.Equals(ByVal _Info As CScanFaxCounterInfoList)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For _Index As Integer = 0 To Me.Count - 1
                ' The argument's entry Equals is called with this list's entry at the same index,
                ' and the first difference ends the loop.
                If Not objInfo(_Index).Equals(Me.Item(_Index)) Then Return False
            Next
            Return True
        End Function


        '********************************************************************************
        'Function parameters:CScanFaxCounterInfoList.GetByType(ByVal _Type As ETotalScanFaxCounterType)
        '   Return Type :  Long
        '   Comment:Get the specified counter 
        '   date:        201011
        '********************************************************************************
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            Dim _Name As String = _Type.ToString
            For _Index As Integer = 0 To Me.Count - 1
                ' For FaxSend the text "FaxSend" is sought; an entry with that Type and Count "7"
                ' returns 7, while a list without it falls through to -1.
                If Me(_Index).Type.Equals(_Name) Then Return Convert.ToInt64(Me.Item(_Index).Count)
            Next
            Return -1
        End Function
    End Class

    ''' <summary>
    ''' Typed list of total counter entries, with the same copy, compare and lookup rules as the two
    ''' lists above but its own enum.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits Collections.CollectionBase

        ''' <summary>
        ''' total counters types
        ''' </summary>
        Public Enum ETotalCounterType2
            ''' <summary>
            ''' Five names are matched as Type text by GetByType; for instance, DuplexTotal looks
            ''' for an entry whose Type is exactly "DuplexTotal".
            ''' </summary>
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
        End Enum

        Default Public Property Item(ByVal Index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return CType(List(Index),  _
                             Counter.Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List(Index) = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer calls this Add for each element when reading XML, so it must keep a single
        ''' CTotalCounterInfo parameter.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        '********************************************************************************
        'Function parameters:CTotalCounterInfoList.Copy()
        '   Return Type :  CTotalCounterInfoList
        '   Comment:copy the total counter information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CTotalCounterInfoList
            ' Builds a new list from each entry's Copy in order; empty input yields an empty list.
            Dim _Info As New CTotalCounterInfoList
            For _Index As Integer = 0 To Me.Count - 1
                _Info.Add(Me.Item(_Index).Copy)
            Next
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CTotalCounterInfoList.Equals(ByVal _Info As CTotalCounterInfoList)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For _Index As Integer = 0 To Me.Count - 1
                ' Entries are compared index by index, and the first unequal pair returns False.
                If Not objInfo(_Index).Equals(Me.Item(_Index)) Then Return False
            Next
            Return True
        End Function

        '********************************************************************************
        'Function parameters:CTotalCounterInfoList.GetByType(ByVal _Type As ETotalCounterType2)
        '   Return Type :  Long
        '   Comment:Get the specified counter 
        '   date:        201011
        '********************************************************************************
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            Dim _Name As String = _Type.ToString
            For _Index As Integer = 0 To Me.Count - 1
                ' Earlier entries take precedence over later ones with the same Type. The matched
                ' Count text is parsed with Convert.ToInt64, so "1500" gives 1500.
                If Me(_Index).Type.Equals(_Name) Then Return Convert.ToInt64(Me.Item(_Index).Count)
            Next
            ' -1 when no entry's Type equals the requested name.
            Return -1
        End Function

    End Class

End Namespace
