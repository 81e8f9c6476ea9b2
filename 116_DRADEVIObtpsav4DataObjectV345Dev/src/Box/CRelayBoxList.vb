' Keeps an ordered, zero-based list of relay box records on CollectionBase, with the same typed
' accessors, deep Copy and position-by-position Equals as the bulletin board list. XmlSerializer
' handles the class as a collection through Add and the Integer indexer.
Namespace Box

    ''' <summary>RelayBoxList定義</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Box")> _
    Public Class CRelayBoxList : Inherits System.Collections.CollectionBase

        ''' <summary>ボックス</summary>
        ''' <value>index：「0」から開始</value>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo

            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from
                ' CollectionBase.
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set

        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Lookups go through Object.Equals, which CBoxInfo does not override, so only the stored
        ''' instance itself is found, never an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>オブジェクト複製</summary>
        ''' <remarks></remarks>
        Public Shadows Function Copy() As CRelayBoxList

            Dim temp As CRelayBoxList = New CRelayBoxList

            ' Each box is copied before it is added, so editing a box in the returned list leaves
            ' the box in this list unchanged. An empty list yields an empty copy.
            For i As Integer = 0 To Me.Count - 1

                temp.Add(Me.Item(i).Copy)

            Next

            Return temp

        End Function

        ''' <summary>等価比較</summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean

            ' Lists of different length are unequal before any box is compared. Otherwise the
            ' first position whose boxes differ returns False.
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1

                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            Return True

        End Function

    End Class

End Namespace
