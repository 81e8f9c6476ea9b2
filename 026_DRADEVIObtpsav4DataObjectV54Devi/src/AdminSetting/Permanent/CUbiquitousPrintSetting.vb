' Groups three sub-settings (storage function, client function and group) into one object that can
' be deep-copied and compared as a unit. Each field starts as a new instance, so a fresh object
' has no Nothing children. Copy and Equals both walk the three children in the same order and hand
' each one to that child's own Copy or Equals. The setters store whatever they are given, and a
' child set to Nothing makes Copy and Equals throw NullReferenceException.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CUbiquitousPrintSetting
#Region "Private Member Variable"
        Private myStorageFuncSetting As New CStorageFuncSetting
        Private myClientFuncSetting As New CClientFuncSetting
        Private myGroupSetting As New CGroupSetting
#End Region

#Region "Public Method Property"
        Public Property StorageFuncSetting() As CStorageFuncSetting
            Get
                Return myStorageFuncSetting
            End Get
            Set(ByVal value As CStorageFuncSetting)
                myStorageFuncSetting = value
            End Set
        End Property
        Public Property ClientFuncSetting() As CClientFuncSetting
            Get
                Return myClientFuncSetting
            End Get
            Set(ByVal value As CClientFuncSetting)
                myClientFuncSetting = value
            End Set
        End Property
        Public Property GroupSetting() As CGroupSetting
            Get
                Return myGroupSetting
            End Get
            Set(ByVal value As CGroupSetting)
                myGroupSetting = value
            End Set
        End Property
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Create copy of current instance
        ''' </summary>
        ''' <returns>Copied instance</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUbiquitousPrintSetting
            ' The new instance first creates its own default children, and the copies below then
            ' replace them. The copy is only as deep as each child's Copy makes it.
            Dim dest As New CUbiquitousPrintSetting
            With dest
                .StorageFuncSetting = Me.StorageFuncSetting.Copy
                .ClientFuncSetting = Me.ClientFuncSetting.Copy
                .GroupSetting = Me.GroupSetting.Copy
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Compare two instance
        ''' </summary>
        ''' <param name="objInfo">Destination instance</param>
        ''' <returns>True if equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUbiquitousPrintSetting) As Boolean
            ' objInfo must not be Nothing. Comparison stops at the first child that differs. This
            ' is an Overloads and not an override of Object.Equals, so a call through an
            ' Object-typed reference falls back to reference equality.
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
