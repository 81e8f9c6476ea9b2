' A typed, XML-serializable CollectionBase list of by-size counter entries. The indexer, Add,
' IndexOf, Insert, Remove and Contains forward to the base list. Copy rebuilds the list from each
' entry's own Copy, and Equals compares entries pairwise in order. GetByType finds an entry by
' size code rather than by type, using an enum member's name, and returns its count parsed to
' Long.
Imports System.Xml.Serialization


Namespace AdminInfo.Counter.Parameter
    <XmlType(Namespace:="DataObject.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' A stored object of another type causes InvalidCastException on the cast. A bad index
        ''' causes ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(MyBase.List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new entry. Nothing is rejected with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Dim myIndex As Integer
            myIndex = MyBase.List.Add(value)
            Return myIndex
        End Function

        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Dim myIndex As Integer
            myIndex = MyBase.List.IndexOf(value)
            Return myIndex
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' IndexOf, Contains and Remove rely on Object.Equals, and Remove throws ArgumentException
        ''' when the entry is absent.
        ''' </summary>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Dim bHave As Boolean
            bHave = MyBase.List.Contains(value)
            Return bHave
        End Function

        Public Function Copy() As CBySizeCounterInfoList
            Dim objList As New CBySizeCounterInfoList
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objList.Add(Me.Item(i).Copy)
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Nothing or a different count returns False. Otherwise entries must match at every
        ''' position through the entry's typed Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            Dim intCount As Integer
            For intCount = 0 To Count - 1
                If (Not (objInfo.Item(intCount).Equals(Me.Item(intCount)))) Then
                    Return False
                End If
            Next
            Return True
        End Function

#Region " GetByType - SizeCode "
        Public Enum EComSizeCode
            A3 = 0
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
        ''' <summary>
        ''' Compares each entry's SizeCode, ordinally and case-sensitively, with the enum member's
        ''' name. Example: an entry with SizeCode "A4" and Count "500" makes GetByType(A4) return
        ''' 500, while "a4" would not match. Only the first match is used.
        ''' </summary>
        Public Overloads Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim strType As String = _Type.ToString
            Dim intCount As Integer
            For intCount = 0 To Me.Count - 1
                If (Me.Item(intCount).SizeCode.Equals(strType)) Then
                    ' The count text goes through Convert.ToInt64: "" throws FormatException,
                    ' Nothing gives 0, and an oversized value throws OverflowException.
                    Return Convert.ToInt64(Me.Item(intCount).Count)
                End If
            Next
            ' -1 means no entry carries that size code.
            Return -1
        End Function
#End Region

    End Class
End Namespace
