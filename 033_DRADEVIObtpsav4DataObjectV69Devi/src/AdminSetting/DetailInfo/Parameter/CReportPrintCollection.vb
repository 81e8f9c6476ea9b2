' Keeps an ordered list of strings on top of CollectionBase, with every member passing straight
' through to the base's List. Copy fills a new collection by adding each string in order. Equals
' treats two collections as equal only when they hold equal strings at the same positions.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.DetailInfo.Parameter")> Public Class CReportPrintCollection
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' CStr turns the stored Object back into a String. An index outside 0 to Count - 1
                ' makes the base list throw ArgumentOutOfRangeException.
                Return CStr(Me.List.Item(index))
            End Get
            Set(ByVal value As String)
                Me.List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            ' Returns the position the string was stored at, which is the old Count: adding to a
            ' list of three strings returns 3.
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            ' Strings are matched by value, since String overrides Object.Equals. Returns -1 when
            ' the string is absent.
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReportPrintCollection

            Dim objNewInstance As New CReportPrintCollection
            For intIndex As Integer = 0 To Me.Count - 1
                ' Strings cannot be changed in place, so adding the same references still gives an
                ' independent list: a later Add, Remove or Set on either collection does not reach
                ' the other.
                objNewInstance.Add(Me.Item(intIndex))
            Next intIndex
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If objInfo Is Nothing Then Return False
            ' A count mismatch ends the check before any element is read, so {"A","B"} against
            ' {"A"} is False at once.
            If objInfo.Count <> Me.Count Then Return False

            For intIndex As Integer = 0 To Me.Count - 1
                ' Order matters: {"A","B"} and {"B","A"} differ at index 0 and return False.
                ' Matching is ordinal and case-sensitive.
                If Not objInfo.Item(intIndex).Equals(Me.Item(intIndex)) Then Return False
            Next intIndex
            Return True
        End Function

    End Class
End Namespace
