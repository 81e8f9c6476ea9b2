' Keeps an ordered list of priority-tray entries on CollectionBase with typed accessors.
' XmlSerializer can read items through the indexer and add them through Add. Copy builds a new
' list of entry copies in the same order. Equals compares entries pair by pair by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPriorityTrayCollection
        Inherits System.Collections.CollectionBase
        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CPriorityTray
            Get
                Return CType(Me.List(index), CPriorityTray)
            End Get
            Set(ByVal Value As CPriorityTray)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new entry, which is the end of the list.
        ''' </summary>
        Public Function Add(ByVal value As CPriorityTray) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CPriorityTray) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPriorityTray)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPriorityTray)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPriorityTray) As Boolean
            Return (Me.List.Contains(value))
        End Function

        Public Function Copy() As CPriorityTrayCollection
            Dim objPriorityTrayCollection As New CPriorityTrayCollection
            For i As Integer = 0 To Count - 1
                objPriorityTrayCollection.Add(Item(i).Copy)
            Next
            Return objPriorityTrayCollection
        End Function

        ''' <summary>
        ''' Stops on Nothing or a count difference before any entry is compared. Each pair is then
        ''' compared with the other collection's entry as the receiver, so [A, B] and [B, A] are
        ''' unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPriorityTrayCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
