Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' The admin nodes' edit flags while the admin pages (CParameterInfo.7 with the admin windows
        ''' it casts to) are out of the build: no admin node has a window or an error, so each node
        ''' is NotRegistered, which UpdateAdminTree skips as a function that is not set.
        ''' </summary>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As DataObjectV62.Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As DataObjectV62.CDevice)
            For i As Integer = 0 To UBound(FunctionValueArray)
                enmEditFlag(i) = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
        End Sub

    End Class
End Namespace
