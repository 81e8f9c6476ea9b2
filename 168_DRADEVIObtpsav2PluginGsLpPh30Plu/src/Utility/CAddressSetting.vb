Namespace Utility
    Public Class CAddressSetting

        ''' <summary>The SMB host of an address is written in upper case.</summary>
        Public Shared Sub UpdateSmbData(ByVal oAddressinfo As DataObjectV23.Device.Address.Parameter.CAddressInfo)
            oAddressinfo.SmbMode.Host = UCase(oAddressinfo.SmbMode.Host)
        End Sub

    End Class
End Namespace
