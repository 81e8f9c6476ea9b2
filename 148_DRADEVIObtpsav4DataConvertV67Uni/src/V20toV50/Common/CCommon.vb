Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Namespace V20toV50.Common

    ''' <summary>
    ''' Convert data from V20 to V50
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Get Edit flag
        ''' </summary>
        ''' <param name="objEditFlag">flag </param>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObject.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        End Function

    End Class
End Namespace
