' Typed CollectionBase list of copy counter entries, each read by GetByType for a Type string and
' a Count value. Copy and Equals walk the entries by index through each entry's own Copy and
' Equals, so order matters. GetByType looks up a total by matching an enum member's name against
' the entries' Type text.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' 合計カウンター総数リスト
    ''' </summary>
    <XmlType( _
       Namespace:="DataObjectV52.Device.AdminInfo.Counter" _
       )> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' CType restores the element type; an index out of range raises
        ''' ArgumentOutOfRangeException from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                Return CType(Me.List(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CCopyCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CCopyCounterInfoList
            Dim objCopy As CCopyCounterInfoList = _
                                New CCopyCounterInfoList()
            Dim index As Integer
            ' Entries are copied in order; an empty list gives an empty copy.
            For index = 0 To Me.Count - 1
                objCopy.Add(Me.Item(index).Copy)
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Different counts return False at once; equal counts are then compared position by
            ' position, and two empty lists are equal.
            If objInfo.Count() <> Me.Count() Then
                Return False
            End If
            Dim intIndex As Integer
            For intIndex = 0 To Me.Count() - 1
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return False
                End If
            Next intIndex
            Return True
        End Function

#Region "Enum"
        ''' <summary>
        ''' 合計カウンター区分
        ''' </summary>
        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' The member names matter: GetByType compares them as text with each entry's Type, so
            ''' renaming a member stops lookups from matching data that uses the old name.
            ''' </summary>
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum
        ''' <summary>
        ''' ETotalCopyCounterTypeからColorModeを取得するメソッド
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Int64
            ' Returns the first entry whose Type exactly equals the enum member name, converted
            ' with Convert.ToInt64; -1 means no entry matched. For example, an entry with Type
            ' FullColorTotal and Count 1200 gives 1200 for ETotalCopyCounterType.FullColorTotal,
            ' and a list with no such entry gives -1.
            Dim _Index As Integer
            Dim _IndexTypeName As String = _Type.ToString
            Dim _ReturnValue As Int64 = -1
            For _Index = 0 To Me.Count - 1
                If Me.Item(_Index).Type.Equals(_IndexTypeName) = True Then
                    ' Item(_Index).Count is the entry's own counter, not the list's Count; a value
                    ' Convert.ToInt64 cannot convert raises its exception, and Exit For keeps the
                    ' first match when Types repeat.
                    _ReturnValue = Convert.ToInt64(Me.Item(_Index).Count)
                    Exit For
                End If
            Next
            Return _ReturnValue
        End Function
#End Region

    End Class
End Namespace
