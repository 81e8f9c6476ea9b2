' Counter data for a device. CCopyCounterInfoList is a typed CollectionBase list of copy-counter
' entries with element-wise Copy and order-sensitive Equals. Its GetByType finds an entry by
' matching the entry's Type against the name of an ETotalCopyCounterType member and returns that
' entry's count. CDetailCounterInfo bundles a by-size list and a mode list and delegates Copy and
' Equals to them. CEcoIndex holds three eco figures as strings that start at "0".
Namespace AdminInfo.Counter
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits CollectionBase

#Region "ETotalCopyCounterType"
        ''' <summary>
        ''' GetByType matches entries by these member names as text, so renaming a member changes
        ''' which Type value it finds; the members' numeric values are never used.
        ''' </summary>
        Public Enum ETotalCopyCounterType
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum
#End Region

        Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                Return CType(Me.List(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CCopyCounterInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase rejects Nothing with ArgumentNullException, so Copy and GetByType can
        ''' read every element's members; the method returns the index at which the value was
        ''' stored.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Add = Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            IndexOf = Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function


        Public Function Copy() As CCopyCounterInfoList
            Dim objNewList As CCopyCounterInfoList
            objNewList = New CCopyCounterInfoList
            'Add Each Element
            Dim i As Integer
            For i = 0 To Count - 1
                objNewList.Add(Me(i).Copy)
            Next
            Return objNewList
        End Function

        ''' <summary>
        ''' Returns False for Nothing instead of throwing, then compares position by position after
        ''' the count check, so [A, B] and [B, A] are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count.Equals(Me.Count) Then Return False
            'Compare Each Element
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' ToString gives the member's name, so FullColorTotal becomes "FullColorTotal". The scan
        ''' runs from index 0, returns the first entry whose Type equals that text and converts its
        ''' Count to Long. With entries [BwTotal: 500, FullColorTotal: 1200], asking for
        ''' FullColorTotal returns 1200.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            Dim lType As String
            lType = _Type.ToString()
            With Me
                For i As Integer = 0 To .Count - 1
                    If .Item(i).Type.Equals(lType) Then
                        Return CType(.Item(i).Count, Long)
                    End If
                Next
            End With
            ' Reached when the list is empty or no entry matches; -1 tells the caller the counter
            ' type is absent.
            Return -1
        End Function

    End Class

    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

        ''' <summary>
        ''' Both lists start empty rather than Nothing, because Copy and Equals call their methods
        ''' without a check.
        ''' </summary>
        Public Sub New()
            myBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList
            myModeCounterInfoList = New Parameter.CModeCounterInfoList
        End Sub

        'Property
        Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList
        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property

        Private myModeCounterInfoList As Parameter.CModeCounterInfoList
        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property

        'Method
        Public Function Copy() As CDetailCounterInfo
            Copy = New CDetailCounterInfo
            With Copy
                .BySizeCounterInfoList = BySizeCounterInfoList.Copy
                .ModeCounterInfoList = ModeCounterInfoList.Copy
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            With objInfo
                ' Each list decides equality with its own Equals; objInfo must not be Nothing.
                If Not BySizeCounterInfoList.Equals(objInfo.BySizeCounterInfoList) Then Return False
                If Not ModeCounterInfoList.Equals(objInfo.ModeCounterInfoList) Then Return False


                Return True
            End With
        End Function

    End Class

    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex

        ''' <summary>
        ''' Unlike the other records here, these figures start as "0" rather than empty text, so a
        ''' new CEcoIndex equals another only if that one also holds "0" in all three fields.
        ''' </summary>
        Public Sub New()
            myColorPrintPage = "0"
            myDuplexPrint = "0"
            myPageReduce = "0"
        End Sub

        Private myColorPrintPage As String
        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal Value As String)
                myColorPrintPage = Value
            End Set
        End Property

        Private myDuplexPrint As String
        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
        End Property

        Private myPageReduce As String
        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
        End Property

        'Method
        Public Function Copy() As CEcoIndex
            ' Strings are immutable, so assigning them gives a copy independent of this object.
            Copy = New CEcoIndex
            With Copy
                .ColorPrintPage = ColorPrintPage
                .DuplexPrint = DuplexPrint
                .PageReduce = PageReduce
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            With objInfo
                ' Compared as text: "0" and "00" differ even though they name the same number.
                If Not ColorPrintPage.Equals(objInfo.ColorPrintPage) Then Return False
                If Not DuplexPrint.Equals(objInfo.DuplexPrint) Then Return False
                If Not PageReduce.Equals(objInfo.PageReduce) Then Return False

                Return True
            End With
        End Function
    End Class

End Namespace
