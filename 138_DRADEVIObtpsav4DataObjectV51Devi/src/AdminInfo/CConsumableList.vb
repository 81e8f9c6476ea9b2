' A typed list of Comsumable.CConsumable items built on CollectionBase, serialized in the
' AdminInfo XML namespace. The typed members pass straight through to the base list. Copy builds a
' new list from each item's Copy, and Equals compares two lists position by position.
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV51.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

#Region "プロパティ"
        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                Return DirectCast(List(index), Comsumable.CConsumable)
            End Get
            Set(ByVal value As Comsumable.CConsumable)
                List(index) = value
            End Set
        End Property
#End Region

#Region "メソッド"
        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            ' Returns -1 when the item is not in the list.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase raises ArgumentException when the value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CConsumableList
            Dim myInfo As New CConsumableList

            For i As Integer = 0 To Me.Count - 1 Step 1
                myInfo.Add(Me.Item(i).Copy)
            Next

            Return myInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            ' A Nothing argument compares as unequal instead of throwing. A count mismatch also
            ' ends the check before any item is read.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Order matters: the same items in a different order make the lists unequal.
            For i As Integer = 0 To Me.Count - 1 Step 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region
    End Class
End Namespace
