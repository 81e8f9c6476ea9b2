' Holds the backup file extension and its dialog filter in description|pattern form.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library


Namespace Utility
    Public Class CConst
        Public Shared MFP_FILE_EXT As String = "bin"
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

    End Class
End Namespace
