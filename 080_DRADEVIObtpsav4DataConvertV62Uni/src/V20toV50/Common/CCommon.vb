Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.Common

Namespace V20toV50.Common
    ''' <summary>
    ''' Shared helpers for common types in the v2.0 to v5.0 chain. The imports above bring in the
    ''' v2.3, v3.0 and v5.0 common objects and their converters.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Convert enum value of EEditFlag in v2.0(2.2) into the value in v5.0
        ''' </summary>
        ''' <param name="objEditFlag">Input data</param>
        ''' <returns>Output data</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        End Function
    End Class
End Namespace
