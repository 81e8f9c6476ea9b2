' Keeps print counter entries in a typed, XML-serializable collection of CPrintCounterInfo
' objects. Copy builds a new list from each entry's own Copy, and Equals compares the length and
' then entries position by position. GetByType returns the count of the first entry whose Type
' equals the name of an ETotalPrintCounterType member, or -1.
Namespace AdminInfo.Counter

    ''' <summary>
    ''' CPrintCounterInfoList
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     CPrintCounterInfoList Class Constructor</summary>
        ''' -----------------------------------------------------------------------
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Properties"
        Public Default Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                ' CType throws InvalidCastException for a stored element of another type. Indexes
                ' outside 0 to Count-1 throw ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Method"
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
            ' CollectionBase matches value with Object.Equals(Object) and throws ArgumentException
            ' when no entry matches.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CPrintCounterInfoList
            Dim objInfoList As New CPrintCounterInfoList
            For i As Integer = 0 To Count - 1
                ' Order and count are preserved, and an empty list yields an empty copy.
                objInfoList.Add(Item(i).Copy)
            Next
            Return objInfoList
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                ' Order matters: equal entries in a different order make the lists unequal. A
                ' Nothing entry in objInfo throws, because that entry is the receiver.
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
#End Region

        ''' <summary>
        ''' 合計カウント情報　各種類のカウントを取得
        ''' </summary>
        ''' <returns>該当なしの場合は-1</returns>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            ' The key is the member's name. For example, ETotalPrintCounterType.BiColorLarge gives
            ' the text "BiColorLarge", which is compared with each entry's Type.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                If Item(i).Type.Equals(strType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 means no entry matched, including on an empty list. The first match ends the
            ' search, so later duplicates are ignored.
            Return -1
        End Function

        ''' <summary>
        ''' 合計カウント情報　種類コード
        ''' </summary>
        Public Enum ETotalPrintCounterType
            ''' <summary>
            ''' Only member names matter to GetByType. Unlike the copy enum, this set has no mono
            ''' colour members, so such Type text cannot be looked up here.
            ''' </summary>
            BwTotal
            FullColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            BiColorLarge
        End Enum

    End Class
End Namespace
