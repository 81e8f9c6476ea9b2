Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

    ''' <summary>
    ''' Load and write settings of one function of a device. A new instance can operate, loads,
    ''' does not write, loads from the device and has never been accessed.
    ''' </summary>
    Public Class CLoadConfig

        Public Property FunctionKind As CEnumDefine.EFunction = CEnumDefine.EFunction.BasicInfo
        Public Property CanOperate As Boolean = True
        Public Property DoLoad As Boolean = True
        Public Property DoWrite As Boolean = False
        Public Property LoadOption As CEnumDefine.ELoadOption = CEnumDefine.ELoadOption.FromDevice
        ''' <summary>
        ''' The zero DateTime marks a function that was never accessed (IsNoAccess).
        ''' </summary>
        Public Property LastAccessDate As DateTime = New DateTime

        Public Sub New()
        End Sub

        Public Sub New(ByVal _FunctionKind As CEnumDefine.EFunction)
            FunctionKind = _FunctionKind
        End Sub

        Public Function Copy() As CLoadConfig
            Return CType(Me.MemberwiseClone(), CLoadConfig)
        End Function

        Public Function IsNoAccess() As Boolean
            Return LastAccessDate.Equals(New DateTime)
        End Function

    End Class

    ''' <summary>
    ''' The load settings of a device, one item a function.
    ''' </summary>
    Public Class CLoadConfigCollection
        Inherits CTypedCollection(Of CLoadConfig)

        ''' <summary>
        ''' Each item is copied, so the new collection shares no CLoadConfig with this one.
        ''' </summary>
        Public Function Copy() As CLoadConfigCollection
            Dim result As New CLoadConfigCollection
            For Each config As CLoadConfig In List
                result.Add(config.Copy)
            Next
            Return result
        End Function

        ''' <summary>
        ''' The stored item (not a copy) of the first entry for the function, or Nothing when the
        ''' list has none.
        ''' </summary>
        Public Function ItemByFunction(ByVal func As CEnumDefine.EFunction) As CLoadConfig
            For Each config As CLoadConfig In List
                If config.FunctionKind = func Then Return config
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' ItemByFunction under the name some VB and C# callers use.
        ''' </summary>
        Public Function get_ItemByFunction(ByVal func As CEnumDefine.EFunction) As CLoadConfig
            Return ItemByFunction(func)
        End Function

        ''' <summary>
        ''' True when no function was ever accessed, also for an empty list.
        ''' </summary>
        Public Function IsNoAccess() As Boolean
            For Each config As CLoadConfig In List
                If Not config.IsNoAccess Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace
