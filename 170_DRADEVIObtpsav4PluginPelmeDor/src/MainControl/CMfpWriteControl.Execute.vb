Namespace MainControl
    Partial Public Class CMfpWriteControl

        ''' <summary>
        ''' Writes to the local file when the device is managed from one, else to the device;
        ''' True when the write succeeded.
        ''' </summary>
        Private Function executeWrite() As Boolean
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                writeMfpToFile()
                AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
                RaiseEvent OnNextLocal(100)
            Else
                writeMfpInfo()
            End If
            Return m_LoadResult
        End Function

    End Class
End Namespace
