Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' The admin nodes' state while the admin pages (CParameterInfo.AdminNodeUpdate with the admin windows it
        ''' casts to) are out of the build: no admin node has a window, so nothing in the admin
        ''' settings is edited or in error (the same flag as admin settings not loaded).
        ''' </summary>
        Private Sub UpdateAdminNode(ByVal enmEditFlag() As DataObjectV65.Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As DataObjectV65.CDevice)
            For intIndex As Integer = 0 To UBound(enmEditFlag)
                enmEditFlag(intIndex) = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Next
        End Sub

    End Class
End Namespace
