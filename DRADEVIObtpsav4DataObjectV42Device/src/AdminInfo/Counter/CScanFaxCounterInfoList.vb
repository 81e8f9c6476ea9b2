' Holds scan and fax counter entries as a typed, XML-serializable collection of
' CScanFaxCounterInfo objects. Copy duplicates entries one by one in order, and Equals requires
' the same length and pairwise equal entries. GetByType finds the first entry whose Type equals an
' ETotalScanFaxCounterType member name and returns its Count as Long, or -1.
Namespace AdminInfo.Counter

    ''' <summary>
    ''' スキャン・ファックス　カウント情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter")> _
    Public Class CScanFaxCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Properties"
        Public Default Property Item(ByVal index As Integer) As Parameter.CScanFaxCounterInfo
            Get
                ' CType throws InvalidCastException if another type was stored. Indexes outside 0
                ' to Count-1 throw ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CScanFaxCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CScanFaxCounterInfo)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Method"
        Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
            ' Matching uses Object.Equals(Object), not the typed overload, and CollectionBase
            ' throws ArgumentException when nothing matches.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CScanFaxCounterInfoList
            Dim objInfoList As New CScanFaxCounterInfoList
            For i As Integer = 0 To Count - 1
                ' Each entry's own Copy supplies the new element, so the result keeps the original
                ' order and count.
                objInfoList.Add(Item(i).Copy)
            Next
            Return objInfoList
        End Function

        Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                ' The comparison is positional, and objInfo's entry is the receiver, so a Nothing
                ' entry there throws NullReferenceException.
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
#End Region

        ''' <summary>
        ''' スキャン・ファックス　カウント情報　各種類のカウントを取得
        ''' </summary>
        ''' <returns>該当なしの場合は-1</returns>
        Public Function GetByType(ByVal _Type As ETotalScanFaxCounterType) As Long
            ' For example, FaxReceive becomes the text "FaxReceive". The enum's numeric value
            ' plays no part in the lookup.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                If Item(i).Type.Equals(strType) Then
                    ' If Count is text, it must be a whole number, else Convert.ToInt64 throws
                    ' FormatException. The first match wins over later duplicates.
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' スキャン・ファックス　カウント情報　種類コード
        ''' </summary>
        Public Enum ETotalScanFaxCounterType
            ''' <summary>
            ''' GetByType compares these names with entry Type text, so renaming a member changes
            ''' which entry it finds.
            ''' </summary>
            DocumentReadTotal
            DocumentReadLarge
            FaxReceive
            FaxSend
            ScanPrintBwTotal
            ScanPrintColorTotal
            ScanPrintBwLarge
            ScanPrintColorLarge
        End Enum

    End Class
End Namespace
