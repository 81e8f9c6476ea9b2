' Defines one paper-size counter entry, made of four strings for index, size code, paper type and
' count, and a CollectionBase list of such entries. The list deep-copies by calling each entry's
' Copy, compares entries position by position through each entry's Equals, and GetByType finds the
' first entry whose SizeCode equals an EComSizeCode member name and parses its Count. Values stay
' as text throughout; only GetByType converts one to a number.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfo
        ''' <summary>
        ''' All four fields start as empty strings, which lets Equals call String.Equals on a new
        ''' instance; each property must stay non-Nothing for Equals to work.
        ''' </summary>
        Private myIndex As String = ""
        Private mySizeCode As String = ""
        Private myPaperType As String = ""
        Private myCount As String = ""

        Public Property Index As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property SizeCode As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property PaperType As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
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
        'Function parameters:CBySizeCounterInfo.Copy()
        '   Return Type :  CBySizeCounterInfo
        '   Comment:copy the other size counter information
        '   date:        20111102
        '********************************************************************************

        Public Function Copy() As CBySizeCounterInfo
            ' Strings are immutable, so assigning each one gives the copy the same values while
            ' later changes to either object stay separate.
            Dim _Info As New CBySizeCounterInfo
            With _Info
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CBySizeCounterInfo.Equals(ByVal _Info As CBySizeCounterInfo)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        20111102
        '********************************************************************************

        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' objInfo must not be Nothing. Fields are checked in the order Index, SizeCode,
            ' PaperType, Count with ordinal, case-sensitive matching, and the first difference
            ' returns False.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.SizeCode.Equals(.SizeCode) Then Return False
                If Not Me.PaperType.Equals(.PaperType) Then Return False
                If Not Me.Count.Equals(.Count) Then Return False
            End With
            Return True

        End Function
    End Class

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits Collections.CollectionBase
        ''' <summary>
        ''' count sizecodes 
        ''' </summary>
        Public Enum EComSizeCode
            ''' <summary>
            ''' GetByType compares these member names with SizeCode text, so an entry matches only
            ''' if its SizeCode is spelled exactly like a member, such as "In8_1_2x14"; Unknown is
            ''' matched the same way as any other name.
            ''' </summary>
            A3
            B4
            A4
            B5
            A5
            B6
            A6
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
            In11x17
            In8_1_2x14
            In8_1_2x11
            In7_1_4x10_1_2
            In5_1_2x8_1_2
            JapanesePostCard
            Unknown
        End Enum

        Default Public Property Item(ByVal Index As Integer) As CBySizeCounterInfo
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(Index), Counter.Parameter.CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                List(Index) = Value
            End Set
        End Property


        ''' <summary>
        ''' XmlSerializer uses this public Add together with the Integer indexer to refill the list
        ''' when reading XML; CollectionBase rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CBySizeCounterInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' The search uses Object.Equals, which this entry type does not override, so IndexOf,
        ''' Contains and Remove find only the same instance; a value-equal copy gives -1 here.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CBySizeCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CBySizeCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CBySizeCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CBySizeCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        '********************************************************************************
        'Function parameters:CBySizeCounterInfoList.Copy()
        '   Return Type :  CBySizeCounterInfoList
        '   Comment:copy the other size counter information
        '   date:        20111102
        '********************************************************************************

        Public Function Copy() As CBySizeCounterInfoList
            ' An empty list returns an empty copy; otherwise entries are copied in index order, so
            ' positions match the source.
            Dim _Info As New CBySizeCounterInfoList
            For _Index As Integer = 0 To Me.Count - 1
                _Info.Add(Me.Item(_Index).Copy)
            Next
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CBySizeCounterInfoList.Equals(ByVal _Info As CBySizeCounterInfoList)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        20111102
        '********************************************************************************

        Public Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            ' Nothing is reported as unequal, and differing counts end the check early.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For _Index As Integer = 0 To Me.Count - 1
                ' Order matters: the same entries in another order are unequal.
                If Not objInfo(_Index).Equals(Me.Item(_Index)) Then Return False
            Next
            Return True
        End Function


        '********************************************************************************
        'Function parameters:CBySizeCounterInfoList.GetByType(ByVal _Type As EComSizeCode)
        '   Return Type :  Long
        '   Comment:Get the specified counter 
        '   date:        20111102
        '********************************************************************************

        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim _Name As String = _Type.ToString
            For _Index As Integer = 0 To Me.Count - 1
                ' The first entry whose SizeCode matches wins. For EComSizeCode.A4 the name is
                ' "A4", so an entry with SizeCode "A4" and Count "250" returns 250.
                ' Convert.ToInt64 returns 0 for a Nothing Count and raises FormatException for
                ' empty or non-numeric text.
                If Me(_Index).SizeCode.Equals(_Name) Then Return Convert.ToInt64(Me.Item(_Index).Count)
            Next
            ' -1 means no entry has that size code, including when the list is empty.
            Return -1
        End Function

    End Class
End Namespace
