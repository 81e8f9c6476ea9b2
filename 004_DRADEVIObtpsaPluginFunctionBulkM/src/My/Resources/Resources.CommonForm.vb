' Adds one string resource to the plug-in's generated resource module, looked up by key under the
' module's culture.
Namespace My.Resources

    Partial Friend Module Resources

        ''' <summary>Read by 003's administrator-password dialog, which this plug-in compiles.</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip() As String
            Get
                ' GetString returns Nothing when the key is missing.
                Return ResourceManager.GetString("DRADEVIO_bt_psa_PluginFunction_BulkConfigFileSetting_CommonButtonCancelToolTip", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
