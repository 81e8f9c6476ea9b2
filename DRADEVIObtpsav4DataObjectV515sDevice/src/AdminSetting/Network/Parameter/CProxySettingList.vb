Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Typed list of CProxySetting. ProxySettingList_MAX sets a limit of 3 entries, but Add and
    ''' Insert here do not check it.
    ''' </summary>
    Public Class CProxySettingList
        Inherits System.Collections.CollectionBase

        Public Const ProxySettingList_MAX As Integer = 3

        Default Public Property Item(ByVal index As Integer) As CProxySetting
            Get
                Return DirectCast(Me.List.Item(index), CProxySetting)
            End Get
            Set(ByVal Value As CProxySetting)
                Me.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CProxySetting) As Integer
            Return (Me.List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CProxySetting) As Integer
            Return (Me.List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CProxySetting)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CProxySetting)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CProxySetting) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Deep copy: each element is copied with its own Copy, so changing the result leaves this
        ''' list untouched. A Nothing element would throw.
        ''' </summary>
        Public Function Copy() As CProxySettingList
            Dim objInfo As New CProxySettingList()
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo
        End Function


        ''' <summary>
        ''' Order matters: lists with the same settings in a different order compare unequal.
        ''' Nothing gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CProxySettingList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        Public Sub ItemClear()
            MyBase.List.Clear()
        End Sub
    End Class

End Namespace
