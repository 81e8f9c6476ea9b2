Option Strict On
Option Explicit On
Option Infer Off

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV2 = DRADEVIO.bt.psa.v2.DataObjectV23


Namespace V322toV23.UserAuth

    ''' <summary>
    '''         Class for converting CAuthSetting data
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert authentication setting between V322 and V23
        ''' </summary>
        ''' <param name="source">[IN] Authentication setting in V322</param>
        ''' <param name="dest">[IN/OUT] Authentication setting in V23</param>
        ''' <returns>Authentication setting in V23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As POLV4.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As POLV2.Device.UserAuth.CAuthSetting) _
                                            As POLV2.Device.UserAuth.CAuthSetting
            ' Authentication settings are converted by DataConvertV322 V322toV23 UserAuth
            ' CAuthSetting. This wrapper passes source and dest on untouched and returns that
            ' result.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' Convert an Active Directory domain info between V322 and V23
        ''' </summary>
        ''' <param name="source">[IN] Domain info in V322</param>
        ''' <returns>Domain info in V23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As POLV4.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As POLV2.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This takes a single CActiveDirectoryDomainInfo and no destination, so the returned
            ' object is the only output.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class
End Namespace
