Namespace My.Resources
    '''<summary>
    '''  The plug-in's strings (My.Resources), read from Resources.resx.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyAddressCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyAddressCount", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleCompleteWizardPanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleCompleteWizardPanel", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleConnectDestinationDevicePanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleConnectDestinationDevicePanel", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleSelectDestinationDevicePanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleSelectDestinationDevicePanel", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleSelectSourceDevicePanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleSelectSourceDevicePanel", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleWriteProcessing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleWriteProcessing", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleWriteStartPanel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleWriteStartPanel", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyWriteStartButton() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyWriteStartButton", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyWriteStartToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyWriteStartToolTip", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonAddress", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonAdministrator() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonAdministrator", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonAuth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonAuth", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonBulkCopyNonSSL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonBulkCopyNonSSL", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonButtonCancelToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonButtonCancelToolTip", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonButtonFinish() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonButtonFinish", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteError", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteSuccess() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteSuccess", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectError", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectNotSupport() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectNotSupport", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectOK", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCustomPattern", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonErrorNoLastAccessData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonErrorNoLastAccessData", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonStatusInProcess() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonStatusInProcess", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonWaitingStart() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonWaitingStart", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_ASING_OVER() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_ASING_OVER", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_EXSERVER() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_EXSERVER", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NONE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NONE", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_SERVER() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_SERVER", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeCONNECT() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeCONNECT", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeLOG_FULL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeLOG_FULL", Nothing)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_InvalidCertificate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_InvalidCertificate", Nothing)
            End Get
        End Property

        ''' <summary>Read by 003's administrator-password dialog, which this plug-in compiles.</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip", Nothing)
            End Get
        End Property
    End Module
End Namespace
