' Typed CollectionBase list of CBoxInfo with a deep Copy and an Equals that depends on element
' order. It behaves like the other box lists, with its own type name.
Option Strict On
Option Explicit On
Option Infer Off

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

        Public Sub New()
            MyBase.new()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Nothing is rejected by CollectionBase with ArgumentNullException.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Contains, IndexOf and Remove find an entry only by object identity, because
            ' CBoxInfo.Equals is an overload and not an override.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CRelayBoxList
            Dim RelayBoxList As New CRelayBoxList

            For i As Integer = 0 To Count - 1
                ' Each box is copied through CBoxInfo.Copy, so changes to the result do not reach
                ' this list.
                RelayBoxList.Add(Item(i).Copy)
            Next

            Return RelayBoxList
        End Function

        Public Function Equals(ByVal objInfo As CRelayBoxList) As Boolean

            'objInfo が NULL だったらアウト
            If objInfo Is Nothing Then
                Return False
            End If

            'アイテム数が異なったらアウト
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Equal only when both lists hold boxes that compare equal at the same positions. Edit
            ' state does not take part.
            For i As Integer = 0 To Me.Count - 1

                '1つでも要素が異なったらアウト
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            '要素が全て同じだったらイーブン
            Return True

        End Function

    End Class
End Namespace
