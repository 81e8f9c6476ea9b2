' Gives a typed list of strings on top of CollectionBase, with each member widening the string to
' Object and handing it to the inner List. Copy re-adds every string to a new collection, and
' Equals compares by count and then by position.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                Dim objInfo As String = CType(Me.List(index), String)
                Return objInfo
            End Get
            Set(ByVal Value As String)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase's default validation rejects Nothing with ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As String) As Integer
            Dim objUInt64 As Object
            objUInt64 = value
            Add = List.Add(objUInt64)
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            Dim objUInt64 As Object
            objUInt64 = value
            ' String overrides Equals, so unlike CPdlInfoCollection this finds equal text held in
            ' a different instance; matching is ordinal and case-sensitive, and -1 means not
            ' found.
            IndexOf = List.IndexOf(objUInt64)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            Dim objUInt64 As Object
            objUInt64 = value
            List.Insert(index, objUInt64)
        End Sub

        Public Sub Remove(ByVal value As String)
            Dim objUInt64 As Object
            objUInt64 = value
            ' Throws ArgumentException when no element has equal text; with duplicates, only the
            ' first match is removed.
            List.Remove(objUInt64)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Dim objUInt64 As Object
            objUInt64 = value
            Contains = List.Contains(objUInt64)
        End Function

        Public Function Copy() As CReportPrintCollection

            Dim objWork As New CReportPrintCollection
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Re-adding the same string references is enough because strings are immutable.
                objWork.Add(Me.Item(i))
            Next i
            Return objWork
        End Function

        ''' <summary>
        ''' Overloads adds this version beside Object.Equals, which stays reference-based for
        ''' callers that pass an argument typed as Object.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            'パラメータチェック
            'ヌルチェック
            If objInfo Is Nothing Then
                Return False
            End If

            '要素数の同一性チェック
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            '要素内容の等価性チェック
            For i As Integer = 0 To Me.Count - 1
                ' Order-sensitive and ordinal: {"a","b"} against {"b","a"} returns False at index
                ' 0.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next i

            Return True
        End Function
    End Class
End Namespace
