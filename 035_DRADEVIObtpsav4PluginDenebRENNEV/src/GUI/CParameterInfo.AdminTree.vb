Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' The admin nodes' edit flags while the admin pages (CParameterInfo.AdminNodeUpdate with the admin windows
        ''' it casts to) are out of the build: no admin node has a window or an error, so each node
        ''' is NotRegistered, which UpdateAdminTree skips as a function that is not set.
        ''' </summary>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As DataObjectV71.Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As DataObjectV71.CDevice)
            For i As Integer = 0 To UBound(FunctionValueArray)
                enmEditFlag(i) = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
        End Sub

    End Class
End Namespace
