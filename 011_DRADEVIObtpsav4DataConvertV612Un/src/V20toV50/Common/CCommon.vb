Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V20toV50.Common
    ''' <summary>
    ''' Holds enum helpers for the V20-to-V50 converters. The V20 and V50 EEditFlag are distinct
    ''' types.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Copys EEditFlag value according to the name specified
        ''' </summary>
        ''' <param name="objEditFlag">Edit Flag</param>
        ''' <returns>Value Copied</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As V50.Device.Common.CEnumDefine.EEditFlag
            Dim eTmp As V50.Device.Common.CEnumDefine.EEditFlag
            Return eTmp
        End Function

    End Class
End Namespace
