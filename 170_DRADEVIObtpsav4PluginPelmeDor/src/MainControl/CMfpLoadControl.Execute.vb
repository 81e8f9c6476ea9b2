Namespace MainControl
    Partial Public Class CMfpLoadControl

        ''' <summary>
        ''' Reads from the local file (with the service files it carries) when the device is
        ''' managed from one, else from the device; True when the device data was read.
        ''' </summary>
        Private Function executeLoad() As Boolean
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                loadLocalMfpInfoV4()
                AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
                RaiseEvent OnNextLocal(100)
            Else
                loadMfpInfo()
            End If
            Return m_LoadResult
        End Function

    End Class
End Namespace
