' A typed CollectionBase list of copy counter records, with a deep Copy, a position-by-position
' Equals and a lookup by counter category. GetByType turns the requested ETotalCopyCounterType
' into its member name. It then scans for the first record whose Type text matches and returns
' that record's count as a Long, or -1 when no record matches.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Counter")> Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CCopyCounterInfo
            Get
                Return CType(List(index), CCopyCounterInfo)
            End Get
            Set(ByVal value As CCopyCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase rejects Nothing with ArgumentNullException, so the lookup loop can read
        ''' Type on every stored element.
        ''' </summary>
        Public Function Add(ByVal value As CCopyCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CCopyCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CCopyCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CCopyCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CCopyCounterInfoList
            Dim obj As New CCopyCounterInfoList
            For i As Integer = 0 To (Me.Count - 1)
                obj.Add(Me.Item(i).Copy())
            Next
            Return (obj)
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            ' Same rules as the other typed lists: Nothing or a different length is unequal, and
            ' order matters.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
        ''' <summary>
        ''' 指定されたTypeの項目を取得する
        ''' </summary>
        ''' <returns>項目が存在する場合、カウンタ数。それ以外の場合-1 を返す</returns>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            ' The enum member's name is the search key, so BwLarge looks for Type "BwLarge";
            ' renaming an enum member changes the text searched for.
            Dim strType As String = _Type.ToString()
            For i As Integer = 0 To Me.Count - 1
                ' Case-sensitive exact match; if the list holds duplicates, the first matching
                ' record wins. Count here is the record's own member, not the list's Count.
                If Item(i).Type.Equals(strType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 marks a category that is absent from the list.
            Return (-1)
        End Function
        ''' <summary>
        ''' カウンタ取得時に指定する項目
        ''' </summary>
        Public Enum ETotalCopyCounterType
            ''' <summary>
            ''' GetByType uses only the member names, so the members' order and numeric values do
            ''' not affect the lookup.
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

    End Class
End Namespace
