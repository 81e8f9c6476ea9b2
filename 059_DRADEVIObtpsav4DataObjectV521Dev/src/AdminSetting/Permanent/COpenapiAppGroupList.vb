' Keeps an ordered list of COpenapiAppGroup objects on top of CollectionBase, adding typed
' accessors, a deep Copy and a positional Equals. Every member reaches the items through
' MyBase.List, so CollectionBase validation runs on each insert and set. Copy and Equals walk the
' indexes from 0 to Count - 1 and rely on each item's own Copy and Equals.
Namespace AdminSetting.Permanent
    Public Class COpenapiAppGroupList
        Inherits System.Collections.CollectionBase


        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return (CType(MyBase.List(index), DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup))
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup)
                MyBase.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup) As Integer
            ' Returns the new item's index. CollectionBase validation rejects Nothing with
            ' ArgumentNullException here, in Insert and in the Item setter, so Copy and Equals
            ' never meet a Nothing item.
            Return (MyBase.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup)
            ' Throws ArgumentException when value is not in the list; the match uses each
            ' element's Object.Equals(Object), a different method from the typed Equals used by
            ' this list's Equals.
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        Public Function Copy() As COpenapiAppGroupList
            Dim work As New COpenapiAppGroupList()
            Dim idx As Integer
            For idx = 0 To (Me.Count - 1)

                work.Add(Me.Item(idx).Copy())

            Next idx
            Return work
        End Function

        Public Function Equals(ByVal objInfo As COpenapiAppGroupList) As Boolean
            If (objInfo Is Nothing) Then
                Return (False)
            End If
            If (Not objInfo.Count = Me.Count) Then
                Return (False)
            End If
            Dim idx As Integer
            With objInfo
                For idx = 0 To (Me.Count - 1)
                    ' Items are compared by position, so the same groups in a different order make
                    ' the lists unequal.
                    If (Not .Item(idx).Equals(Me.Item(idx))) Then
                        Return (False)
                    End If

                Next idx
            End With
            Return True
        End Function

    End Class

End Namespace
