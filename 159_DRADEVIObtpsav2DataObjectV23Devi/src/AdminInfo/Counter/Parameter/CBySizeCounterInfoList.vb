' A typed list of per-paper-size counter entries built on CollectionBase, whose typed members pass
' straight to the inner List. Copy and Equals work element by element in list order. GetByType
' finds a counter by turning a size-code enum value into its name and matching that name against
' each entry's SizeCode.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    ''' <summary>
    ''' Paper size in a Page By Size Counter Information List class
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminInfo.Counter.Parameter")>
    Public Class CBySizeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' Paper size in counter column
        ''' </summary>
        Public Enum EComSizeCode
            ''' <summary>
            ''' Members take the implicit values 0 (A3) through 19 (Unknown). GetByType matches on
            ''' the member name, so renaming a member changes which SizeCode strings it finds, while
            ''' reordering does not.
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

        ''' <summary>
        ''' Construcor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return CType(Me.List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains use the inner list's Object.Equals(Object) comparison, not
        ''' any typed Equals overload on CBySizeCounterInfo.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        '
        ' Operator
        '
        Public Function Copy() As CBySizeCounterInfoList

            Dim objInfo As New CBySizeCounterInfoList
            Dim index As Integer

            index = 0

            ' Each element is copied through its own Copy, so the new list holds new entries in
            ' the same order; an empty list yields an empty copy, and elements must not be
            ' Nothing.
            While (index <= (Me.Count - 1))
                objInfo.Add(CType(Me.Item(index), CBySizeCounterInfo).Copy())
                index = index + 1
            End While

            Copy = objInfo


        End Function

        '
        ' Operator
        '
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean

            Dim objOther As CBySizeCounterInfoList
            Dim index As Integer

            objOther = objInfo

            ' Nothing and a different Count both give False before any element is touched.
            ' Otherwise elements are compared pairwise by position, so [A, B] against [B, A] is
            ' False even though the same entries appear.
            If (objOther Is Nothing) Then
                Equals = False
            ElseIf Not (objOther.Count = Me.Count) Then
                Equals = False
            Else
                index = 0
                While (index <= (Me.Count - 1))
                    If Not (objOther.Item(index).Equals(Me.Item(index))) Then
                        Equals = False
                        Exit Function
                    End If
                    index = index + 1
                End While
                Equals = True
            End If

        End Function

        ''' <summary>
        ''' Get the count matching the value of the EComSizeCode.vb
        ''' </summary>
        ''' <param name="_Type">size code</param>
        ''' <returns>count of paper weight match with the size code;-1 -- Cannot find size code</returns>
        ''' <remarks></remarks>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long

            Dim sz As String
            Dim i As Integer

            ' -1 is the not-found result, returned for an empty list or when no entry's SizeCode
            ' matches.
            GetByType = -1

            ' ToString on an enum yields the member name, so EComSizeCode.In8_1_2x11 becomes
            ' "In8_1_2x11", which is what SizeCode must hold for a match.
            sz = _Type.ToString()

            For i = 0 To (Me.Count - 1)
                If (Me.Item(i).SizeCode.Equals(sz)) Then
                    ' The first matching entry wins and the loop exits, so a later entry with the
                    ' same SizeCode is never read.
                    GetByType = Convert.ToInt64(Me.Item(i).Count)
                    Exit Function
                End If
            Next i

        End Function

    End Class

End Namespace
