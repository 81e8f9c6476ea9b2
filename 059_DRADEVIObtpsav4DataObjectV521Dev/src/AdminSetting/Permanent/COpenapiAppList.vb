' Keeps an ordered list of COpenapiApp objects on CollectionBase with typed accessors, a Copy that
' copies every item in order and an Equals that compares counts and then items index by index. All
' access goes through MyBase.List, so CollectionBase validation applies to every insert and set.
Namespace AdminSetting.Permanent
    Public Class COpenapiAppList
        Inherits System.Collections.CollectionBase


        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return (CType(MyBase.List(index), DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp))
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp)
                MyBase.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Integer
            ' Returns the index the item was stored at, which is Count before the call; Nothing is
            ' rejected with ArgumentNullException, which Copy and Equals rely on when they call
            ' into each item.
            Return (MyBase.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Integer
            Return (MyBase.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp)
            ' Throws ArgumentException when value is absent; the lookup uses each element's
            ' Object.Equals(Object), not the typed Equals that this list's Equals calls.
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        Public Function Copy() As COpenapiAppList
            Dim work As New COpenapiAppList()
            Dim idx As Integer
            For idx = 0 To (Me.Count - 1)

                work.Add(Me.Item(idx).Copy())

            Next idx
            Return work
        End Function

        Public Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
            If (objInfo Is Nothing) Then
                Return (False)
            End If
            If (Not objInfo.Count = Me.Count) Then
                Return (False)
            End If
            Dim idx As Integer
            With objInfo
                For idx = 0 To (Me.Count - 1)
                    ' Positional check: lists holding equal apps in a different order compare as
                    ' unequal.
                    If (Not .Item(idx).Equals(Me.Item(idx))) Then
                        Return (False)
                    End If

                Next idx
            End With
            Return True
        End Function

    End Class

End Namespace
