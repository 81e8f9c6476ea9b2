' Groups three sub-settings (storage function, client function and group settings) into one
' serializable object. The constructor creates each of them, so Copy and Equals can reach all
' three without null checks unless a setter later assigns Nothing. Copy clones each part through
' its own Copy. Equals hands the check to each part's Equals and returns False at the first
' difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CUbiquitousPrintSetting

#Region "<<Const>>"

#End Region

#Region "<<Variable>>"
    Private myStorageFuncSetting As CStorageFuncSetting
    Private myClientFuncSetting As CClientFuncSetting
    Private myGroupSetting As CGroupSetting

#End Region

#Region "<<Properties>>"
    Public Property StorageFuncSetting() As CStorageFuncSetting
        Get
            StorageFuncSetting = Me.myStorageFuncSetting
        End Get
        Set(ByVal Value As CStorageFuncSetting)
            Me.myStorageFuncSetting = Value
        End Set
    End Property

    Public Property ClientFuncSetting() As CClientFuncSetting
        Get
            ClientFuncSetting = Me.myClientFuncSetting
        End Get
        Set(ByVal Value As CClientFuncSetting)
            Me.myClientFuncSetting = Value
        End Set
    End Property

    Public Property GroupSetting() As CGroupSetting
        Get
            GroupSetting = Me.myGroupSetting
        End Get
        Set(ByVal Value As CGroupSetting)
            Me.myGroupSetting = Value
        End Set
    End Property


#End Region

#Region "<<Constructor>>"
    ''' <summary>
    ''' Every sub-object is created here because Copy and Equals dereference all three without
    ''' checking.
    ''' </summary>
    Public Sub New()
        Me.myStorageFuncSetting = New CStorageFuncSetting
        Me.myClientFuncSetting = New CClientFuncSetting
        Me.myGroupSetting = New CGroupSetting
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CUbiquitousPrintSetting
        Dim objCopy As New CUbiquitousPrintSetting
        With objCopy
            .StorageFuncSetting = Me.StorageFuncSetting.Copy()
            .ClientFuncSetting = Me.ClientFuncSetting.Copy()
            .GroupSetting = Me.GroupSetting.Copy()
        End With
        Copy = objCopy
    End Function

    ''' <summary>
    ''' This is declared Overloads, not Overrides, so it sits beside Object.Equals, which still
    ''' compares references when called through an Object reference. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CUbiquitousPrintSetting) As Boolean
        With objInfo

            If Not Me.StorageFuncSetting.Equals(.StorageFuncSetting) Then Return False
            If Not Me.ClientFuncSetting.Equals(.ClientFuncSetting) Then Return False
            If Not Me.GroupSetting.Equals(.GroupSetting) Then Return False

        End With
        Return True
    End Function
#End Region

End Class
End Namespace
