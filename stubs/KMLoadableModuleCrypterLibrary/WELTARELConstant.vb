' Stand-in (stubs/): constants of the config-file crypto module that the card plug-in library
' calls. Only the member that library reads is here.

''' <summary>
''' Result codes of KMLoadableModuleCrypter.
''' </summary>
Public Class WELTARELConstant
    ''' <summary>The call succeeded.</summary>
    Public ReadOnly WELTAREL_CRYPT_OK As UInteger = 0UI
End Class
