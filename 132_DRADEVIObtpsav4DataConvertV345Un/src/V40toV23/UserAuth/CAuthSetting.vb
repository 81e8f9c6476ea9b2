' Converts V40 authentication settings and Active Directory domain info down to V23 by chaining
' two single-step converters: V40 to V30 first, then V30 to V23. No field mapping happens here, so
' each result is whatever the V30toV23 step builds from the intermediate V30 object, and the V23
' output can only reflect what that V30 form holds.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Namespace V40toV23.UserAuth
Public Class CAuthSetting

    ''' ************************************************************************************************
    ''' <summary>
    ''' Convert To V23 Data
    ''' </summary>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <create>2009/02/13</create>
    ''' <update></update>
    ''' <hisotry></hisotry>
    ''' ************************************************************************************************
    Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV23.CAuthSetting) As DataObjectV23.CAuthSetting
        Dim OriginalSource As DataObjectV40.Device.UserAuth.CAuthSetting = source
        ' Starts as Nothing and is not read again after the first step; only the returned V30
        ' object feeds the second step.
        Dim ConvertV30dest As DataObjectV30.CAuthSetting = Nothing
        Dim ConvertV30Source As DataObjectV30.CAuthSetting

        ConvertV30Source = V40toV30.UserAuth.CAuthSetting.ConvertItem(OriginalSource, ConvertV30dest)

        ' The caller's ByRef dest is handed only to this final step, and the V23 result is that
        ' step's return value.
        Return V30toV23.UserAuth.CAuthSetting.ConvertItem(ConvertV30Source, dest)

    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                    As DataObjectV23.Parameter.CActiveDirectoryDomainInfo

        ' The V40 domain info is first mapped to its V30 form, and only that intermediate reaches
        ' the V23 mapping below.
        Dim OriginalSource As DataObjectV30.Parameter.CActiveDirectoryDomainInfo = V40toV30.UserAuth.CAuthSetting.ConvertList(source)

        Dim Rtn As DataObjectV23.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(OriginalSource)

        Return Rtn

    End Function

End Class
End Namespace
