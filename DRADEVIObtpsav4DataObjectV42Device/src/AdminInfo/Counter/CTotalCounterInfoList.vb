' Holds total counter entries as a typed, XML-serializable collection of CTotalCounterInfo
' objects. Copy rebuilds the list from each entry's Copy in order, and Equals compares the count
' and then entries pairwise. GetByType returns the Count of the first entry whose Type equals an
' ETotalCounterType2 member name, or -1.
Namespace AdminInfo.Counter

    ''' <summary>
    ''' 合計カウント情報　リスト
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV42.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Properties"
        Public Default Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                ' CType throws InvalidCastException for a foreign element. Indexes outside 0 to
                ' Count-1 throw ArgumentOutOfRangeException.
                Return CType(List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Method"
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            ' IndexOf uses Object.Equals(Object) and returns -1 when no entry matches.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CTotalCounterInfoList
            Dim objInfoList As New CTotalCounterInfoList
            For i As Integer = 0 To Count - 1
                ' The result keeps count and order, and an empty list yields an empty copy.
                objInfoList.Add(Item(i).Copy)
            Next
            Return objInfoList
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then Return False
            ' A Nothing argument or a different count decides the result before any entry is
            ' compared.
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
#End Region

        ''' <summary>
        ''' 合計カウント情報　各種類のカウントを取得
        ''' </summary>
        ''' <returns>該当なしの場合は-1</returns>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            ' For example, ETotalCounterType2.TotalLarge gives the text "TotalLarge", which is
            ' compared with each entry's Type.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Count - 1
                If Item(i).Type.Equals(strType) Then
                    Return Convert.ToInt64(Item(i).Count)
                End If
            Next
            ' -1 covers an empty list and a type with no entry. Otherwise the first match's Count
            ' is converted, which throws FormatException for non-numeric text.
            Return -1
        End Function

        ''' <summary>
        ''' 合計カウント情報　種類コード
        ''' </summary>
        Public Enum ETotalCounterType2
            ''' <summary>
            ''' Lookup uses these names, not their numbers, so renaming a member changes what
            ''' GetByType matches.
            ''' </summary>
            Total
            DuplexTotal
            Document
            Paper
            TotalLarge
        End Enum

    End Class
End Namespace
