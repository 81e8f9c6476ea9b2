Imports System


Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DataConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity

Namespace V20toV32.UserAuth
    ''' <summary>
    ''' AuthSetting class converting from version [2.20] to [3.22]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert AuthSetting Item: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">Item [2.20] need convert</param>
        ''' <param name="dest">Item [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>Item [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV32.Device.UserAuth.CAuthSetting) As DataObjectV32.Device.UserAuth.CAuthSetting
            ' Delegates to the v3 converter straight from [2.20]. dest is ByRef and forwarded, so
            ' an object the converter assigns reaches the caller.
            Dim abc As DataObjectV32.Device.UserAuth.CAuthSetting = DataConvertV32.V20toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)
            Return abc
        End Function

        ''' <summary>
        ''' Convert Active Directory Domain Infomation: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">Item [2.20] need convert</param>
        ''' <param name="dest">Item [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>Item [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo,
                                                     ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Forwards one CActiveDirectoryDomainInfo and its dest ByRef to the same v3
            ' CAuthSetting converter, and adds nothing to the mapping.
            Dim abc As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV32.V20toV32.UserAuth.CAuthSetting.ConvertList(source, dest)
            Return abc
        End Function

    End Class
End Namespace
