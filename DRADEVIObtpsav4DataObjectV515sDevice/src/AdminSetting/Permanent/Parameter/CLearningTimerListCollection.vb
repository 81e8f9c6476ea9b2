' Keeps an ordered list of CLearningTimer entries over CollectionBase, with typed accessors that
' pass straight to the inner list. Copy builds a new list from each entry's own Copy, and Equals
' compares two lists position by position through the entry comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
       Public Class CLearningTimerListCollection
        Inherits CollectionBase

#Region "プロパティ設定"
        Default Public Property Item(ByVal index As Integer) As CLearningTimer
            Get
                ' The inner list stores Object, so the getter casts back; an index outside 0 to
                ' Count - 1 raises ArgumentOutOfRangeException.
                Return CType(List.Item(index), CLearningTimer)
            End Get
            Set(ByVal Value As CLearningTimer)
                List.Item(index) = Value
            End Set
        End Property
#End Region

#Region "コレクション操作メソッド"
        Public Function Add(ByVal value As CLearningTimer) As Integer

            Return List.Add(value)

        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains search with Object.Equals, which CLearningTimer does not
        ''' override, so only the very same instance is found, not an equal-valued copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CLearningTimer) As Integer

            Return List.IndexOf(value)

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CLearningTimer)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CLearningTimer)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CLearningTimer) As Boolean

            Return (List.Contains(value))

        End Function

        Public Function Copy() As CLearningTimerListCollection
            Dim objCopyDest As New CLearningTimerListCollection

            For i As Integer = 0 To Me.Count - 1
                ' Each element must be non-Nothing, since its Copy is called.
                objCopyDest.Add(Me.Item(i).Copy)
            Next

            Return objCopyDest
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLearningTimerListCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False

            ' Order matters: [Mon, Tue] against [Tue, Mon] returns False at index 0, and two empty
            ' lists are equal.
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next

            Return True
        End Function
#End Region

    End Class

End Namespace
