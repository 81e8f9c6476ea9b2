Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V20toV30.Common
    ''' <summary>
    ''' 共通
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' 編集FLG取得
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V2.DataObject.Device.Common.CEnumDefine.EEditFlag) As V3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
        End Function


    End Class

End Namespace
