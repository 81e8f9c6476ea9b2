' Converts 5.2 user-authentication settings and Active Directory domain info to 2.0 by passing
' each through the 5.2 to 3.0, 3.0 to 2.3 and 2.3 to 2.0 converters in that order, with each step
' taking the previous step's result.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter

Namespace v52toV20.UserAuth
    Public Class CAuthSetting

#Region "From Unity to Unity Version To V2.0"
#Region "Convert To v2.0 Parameter.CUserAuthSetting "
        ''' <summary>
        ''' IsNeedTrack is forwarded only to the first step. Unlike the weekly-timer conversion,
        ''' dest is not created here when it is Nothing. It goes unchanged to the 2.3 to 2.0
        ''' converter, and that converter's return value is the result.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            '  Convert from Version 5.2 to version 3.0
            Dim PatternV52 As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting = source
            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CAuthSetting.ConvertItem(PatternV52, Nothing, IsNeedTrack)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(dtoV23, dest)
            Return dtoV20

        End Function
#End Region
#Region "Convert To v2.0 CActiveDirectoryDomainInfo"
        ''' <summary>
        ''' Although it is named ConvertList, this takes a single domain info object rather than a
        ''' collection. No target is passed, so each step's return value is what the next step uses.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CAuthSetting.ConvertList(source)
            Dim dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(dtoV30)
            Dim dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(dtoV23)

            Return dtoV20
        End Function
#End Region
#End Region
    End Class


End Namespace
