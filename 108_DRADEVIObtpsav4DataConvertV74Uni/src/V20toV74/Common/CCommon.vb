Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V20toV74.Common
    ''' <summary>
    ''' Holds helpers shared by the V20 to V74 converters in this namespace.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Lấy thông tin EditFlag.
        ''' </summary>
        ''' <param name="objEditFlag">
        ''' Thông tin EditFlag v2.
        ''' </param>
        ''' <returns>
        ''' Thông tin EditFlag v4.
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Dim oEditFlag As v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            Return oEditFlag
        End Function
    End Class
End Namespace
