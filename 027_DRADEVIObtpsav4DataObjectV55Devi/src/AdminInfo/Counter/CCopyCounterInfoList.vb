' Groups counter data for XML serialization: typed lists of copy and print counter entries, a pair
' of detail counter lists, and three eco index values. The two CollectionBase lists store entries
' from the Parameter namespace, copy and compare them entry by entry in index order, and offer
' GetByType, which turns an enum member into its name and returns the count of the first entry
' whose Type text matches. CDetailCounterInfo holds two lists and delegates its Copy and Equals to
' them. CEcoIndex keeps three strings that begin as "0".
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase
        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Enum ETotalCopyCounterType As Integer
            BwTotal = 0
            FullColorTotal = 1
            MonoColorTotal = 2
            BiColorTotal = 3
            BwLarge = 4
            FullColorLarge = 5
            MonoColorLarge = 6
            BiColorLarge = 7
        End Enum
        ''' <summary>
        ''' Reads cast back to Parameter.CCopyCounterInfo; an index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                Return CType(List.Item(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal value As Parameter.CCopyCounterInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new entry's index; Add, Insert and the indexed setter reject Nothing through
        ''' CollectionBase validation with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Matching goes through Object.Equals, not the typed Equals, so without an Equals(Object)
        ''' override on the entry type only the same instance is found; Remove throws
        ''' ArgumentException for an entry not in the list.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CCopyCounterInfoList
            ' Each entry is replaced by its own Copy, in the same order.
            Dim rtn As New CCopyCounterInfoList
            Dim FstCnt As Integer

            For FstCnt = 0 To Me.Count - 1
                rtn.Add(Me.Item(FstCnt).Copy)
            Next
            Return rtn
        End Function

        Public Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            Dim i As Integer

            ' Nothing is unequal rather than an error; a length mismatch returns False before any
            ' entry is compared.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Me.Count - 1
                ' Entries are paired by index, so the same counters in another order compare
                ' unequal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Int64
            Dim FstCnt As Integer
            ' Only the enum member's name is used, never its number: ETotalCopyCounterType.BwLarge
            ' becomes "BwLarge" and matches an entry whose Type is exactly that text, case
            ' included, so renaming a member changes what is looked up.
            Dim StrType As String = _Type.ToString

            For FstCnt = 0 To Me.Count - 1
                ' The first matching entry wins if several share a Type.
                If Me.Item(FstCnt).Type.Equals(StrType) = True Then
                    ' Convert.ToInt64 turns the entry's Count into a 64-bit value; a Count it
                    ' cannot convert throws instead of giving -1.
                    Return System.Convert.ToInt64(Me.Item(FstCnt).Count)
                End If
            Next
            ' -1 means no entry had the requested Type, which is also the result for an empty
            ' list.
            Return -1
        End Function

    End Class

    '---------------------------------------------------------------
    'クラス名:	CDetailCounterInfo
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo
        ''' <summary>
        ''' Both lists start as new empty instances, so Copy and Equals can call into them on a
        ''' fresh object; setting either to Nothing makes those calls throw.
        ''' </summary>
        Private myBySizeCounterInfoList As New Parameter.CBySizeCounterInfoList
        Private myModeCounterInfoList As New Parameter.CModeCounterInfoList

        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = value
            End Set
        End Property

        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = value
            End Set
        End Property

        '----------------------------------------------------------------------
        Public Function Copy() As CDetailCounterInfo
            ' Both lists are duplicated through their own Copy rather than assigned.
            Dim rtn As New CDetailCounterInfo

            With rtn
                .BySizeCounterInfoList = BySizeCounterInfoList.Copy
                .ModeCounterInfoList = ModeCounterInfoList.Copy
            End With

            Return rtn
        End Function

        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' objInfo must not be Nothing; equality comes from each list class's own Equals, and
            ' the size list is compared before the mode list.
            With objInfo
                'BySizeCounterInfoList
                If BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then
                    Return False
                End If
                'ModeCounterInfoList
                If ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    '---------------------------------------------------------------
    'クラス名:	CEcoIndex
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex
        ''' <summary>
        ''' Defaults are "0", not empty, so a fresh CEcoIndex equals another fresh one but not one
        ''' whose values were set to an empty string; the values stay text, so "0" and "00" differ.
        ''' </summary>
        Private myColorPrintPage As String = "0"
        Private myDuplexPrint As String = "0"
        Private myPageReduce As String = "0"

        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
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

        '----------------------------------------------------------------------
        Public Function Copy() As CEcoIndex
            ' The three strings are assigned directly, which gives an independent instance because
            ' strings are immutable.
            Dim rtn As New CEcoIndex

            With rtn
                .ColorPrintPage = ColorPrintPage
                .DuplexPrint = DuplexPrint
                .PageReduce = PageReduce
            End With

            Return rtn
        End Function

        Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' objInfo must not be Nothing; the fields compare ordinally and the first difference
            ' returns False.
            With objInfo
                'ColorPrintPage
                If ColorPrintPage.Equals(.ColorPrintPage) = False Then
                    Return False
                End If
                'DuplexPrint
                If DuplexPrint.Equals(.DuplexPrint) = False Then
                    Return False
                End If
                'PageReduce
                If PageReduce.Equals(.PageReduce) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    '---------------------------------------------------------------
    'クラス名:	CPrintCounterInfoList
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase
        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Enum ETotalPrintCounterType As Integer
            ''' <summary>
            ''' Same names as the copy enum but without the MonoColor members, so the numbers shift
            ''' (BiColorTotal is 3 there, 2 here); GetByType uses only the names, so the numbers do
            ''' not affect lookups.
            ''' </summary>
            BwTotal = 0
            FullColorTotal = 1
            BiColorTotal = 2
            BwLarge = 3
            FullColorLarge = 4
            BiColorLarge = 5
        End Enum
        ''' <summary>
        ''' Reads cast to Parameter.CPrintCounterInfo; an index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return CType(List.Item(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal value As Parameter.CPrintCounterInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add, Insert and the indexed setter reject Nothing through CollectionBase validation;
        ''' IndexOf, Contains and Remove match through Object.Equals, and Remove throws
        ''' ArgumentException for an entry not in the list.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CPrintCounterInfoList
            ' Builds a new list from each entry's Copy, keeping the order.
            Dim rtn As New CPrintCounterInfoList
            Dim FstCnt As Integer

            For FstCnt = 0 To Me.Count - 1
                rtn.Add(Me.Item(FstCnt).Copy)
            Next
            Return rtn
        End Function

        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            Dim i As Integer

            ' Nothing and differing lengths both give False without touching entries; after that,
            ' entries are paired by index.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Int64
            Dim FstCnt As Integer
            ' As in the copy list, the enum name is the search key:
            ' ETotalPrintCounterType.FullColorTotal looks for Type "FullColorTotal"; the first
            ' match's Count is converted to Int64, and -1 comes back when none matches.
            Dim StrType As String = _Type.ToString

            For FstCnt = 0 To Me.Count - 1
                If Me.Item(FstCnt).Type.Equals(StrType) = True Then
                    Return System.Convert.ToInt64(Me.Item(FstCnt).Count)
                End If
            Next
            Return -1
        End Function

    End Class

End Namespace
