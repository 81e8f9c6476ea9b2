Namespace MainControl

    Partial Public Class CMfpLoadControl

        ''' <summary>
        ''' Loads from the local file when the device is managed from one, else from the device;
        ''' True when it loaded.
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
