Imports System


Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DataConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity

Namespace V20toV32.Common
    ''' <summary>
    ''' Common class converting from version [2.20] to [3.22]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon
        ''' <summary>
        ''' Convert edit flag: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="objEditFlag">Edit flag [2.20] need convert</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV20.Device.Common.CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag
           Return Nothing
        End Function
    End Class
End Namespace
