' Keeps an ordered, typed list of feed-tray status objects on top of CollectionBase, so every add,
' insert, replace and removal goes through its List wrapper. The typed indexer and Add give
' XmlSerializer the shape it needs to read and write the elements. Copy builds a new list from
' each element's own Copy. Equals compares two lists position by position.
Imports System.Collections

Namespace AdminInfo.PartStatus
    ''' <summary>給紙トレイ情報リストクラス</summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV51.Device.AdminInfo.PartStatus")> _
    Public Class CFeedTrayStatusList
        Inherits CollectionBase

#Region " プロパティ "

        ''' <summary>
        ''' Reads or replaces the element at index; an index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException from CollectionBase.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CFeedTrayStatus
            Get
                Return CType(List.Item(index), CFeedTrayStatus)
            End Get
            Set(ByVal Value As CFeedTrayStatus)
                List.Item(index) = Value
            End Set
        End Property

#End Region

#Region " メソッド "
        Public Function Add(ByVal value As CFeedTrayStatus) As Integer
            ' Returns the position the item was stored at, which is the old Count; CollectionBase
            ' rejects Nothing with ArgumentNullException.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CFeedTrayStatus) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFeedTrayStatus)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFeedTrayStatus)
            ' CollectionBase raises ArgumentException when the value is not found in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFeedTrayStatus) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Order is kept: for a three-element list the result holds the copies of items 0, 1 and 2
        ''' in that order.
        ''' </summary>
        Public Function Copy() As CFeedTrayStatusList
            Dim retObj As New CFeedTrayStatusList
            For i As Integer = 0 To Me.Count - 1
                retObj.Add(Me.Item(i).Copy())
            Next

            Return retObj
        End Function

        ''' <summary>
        ''' A count mismatch, say 2 against 3, returns False before any element is compared.
        ''' Otherwise each pair is checked through the argument's element's Equals, so the same
        ''' items in a different order make the lists unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFeedTrayStatusList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True

        End Function
#End Region


    End Class
End Namespace
