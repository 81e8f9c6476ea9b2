' Keeps an ordered list of strings on CollectionBase, with each member forwarding to the inherited
' List. Copy rebuilds the list element by element, and Equals compares two lists position by
' position.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits CollectionBase
        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return CType(List.Item(index), String)
            End Get
            Set(ByVal Value As String)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            ' String overrides Equals, so matching is by value: IndexOf("A") finds any element
            ' equal to "A" and returns -1 if there is none. Remove drops only the first match and
            ' does nothing when there is no match.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return (List.Contains(value))
        End Function
        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CReportPrintCollection
            Dim myCopy As New CReportPrintCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Adding the same string references is enough for an independent copy because
                ' strings are immutable.
                myCopy.Add(Me.Item(i))
            Next
            Return (myCopy)
        End Function
        '**********************************************************
        '
        '機能：与えられた値が現在の値に等しいかを返す
        '
        '引数：objInfo - 比較対象
        '
        '戻り値：True - 等しい
        '　　　　False - 等しくない
        '
        '**********************************************************
        Public Overloads Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return (False)
            End If
            If (objInfo.Count <> Me.Count) Then
                Return (False)
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' The element of objInfo must not be Nothing, since Equals is invoked on it. The
                ' comparison is ordinal and ordered, so ["a","b"] against ["b","a"] returns False
                ' at i = 0.
                If (Not objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function
    End Class
End Namespace
