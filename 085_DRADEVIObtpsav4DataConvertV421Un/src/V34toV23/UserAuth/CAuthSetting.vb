' Converts authentication settings and directory domain information from the V34 model to V23
' through the V34-to-V30 converter and then V30-to-V23. No state is kept between calls.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Namespace V34toV23.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting , _
                                        ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting ) As DataObjectV23.Device.UserAuth.CAuthSetting
        Dim tempValue As DataObjectV34.Device.UserAuth.CAuthSetting = source
        Dim convValue As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Dim tmp As DataObjectV30.Device.UserAuth.CAuthSetting = _
            V34toV30.UserAuth.CAuthSetting.ConvertItem(tempValue, convValue)
        ' Only this final stage receives the caller's ByRef dest. The V30 value is taken from tmp.
        Return V30toV23.UserAuth.CAuthSetting.ConvertItem(tmp, dest)
    End Function
    ''' <summary>
    ''' Despite its name, this method takes a single domain info object and passes it through both
    ''' stages, returning the V23 result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim convData As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V34toV30.UserAuth.CAuthSetting.ConvertList(source)
        Dim OutV20Data As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V30toV23.UserAuth.CAuthSetting.ConvertList(convData)
        Return OutV20Data
    End Function
End Class
End Namespace
