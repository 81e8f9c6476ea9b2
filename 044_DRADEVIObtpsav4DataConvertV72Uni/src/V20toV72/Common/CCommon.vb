' Provides one shared function that takes a v20 EEditFlag and returns a value of the v72 EEditFlag
' enum; it keeps no state and calls no other converter.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V20toV72.Common
    Public Class CCommon

        ''' <summary>
        ''' EditFlagの変換
        ''' </summary>
        ''' <param name="objEditFlag">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag

            Dim resultValue As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Return resultValue

        End Function


    End Class
End Namespace
