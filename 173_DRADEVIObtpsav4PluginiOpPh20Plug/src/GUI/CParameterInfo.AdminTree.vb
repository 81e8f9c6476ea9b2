Namespace GUI
    Partial Public Class CParameterInfo

        ''' <summary>
        ''' The admin tree's state while the admin pages (CParameterInfo.AdminTreeUpdate and .AdminNodeUpdate with the admin
        ''' windows they cast to) are out of the build: no admin node has a window, so nothing in
        ''' the admin settings is edited or in error (the same flag as admin settings not loaded).
        ''' </summary>
        Private Sub UpdateAdminTree(ByRef enmParentEditFlag As DataObjectV34.Device.Common.CEnumDefine.EEditFlag, ByVal objDevice As DataObjectV34.CDevice)
            enmParentEditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
        End Sub

    End Class
End Namespace
