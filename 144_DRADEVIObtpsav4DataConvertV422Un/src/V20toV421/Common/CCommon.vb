Imports DRADEVIO.bt.psa.v2.DataObject
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V20toV421.Common
    ''' <summary>
    ''' Shared helpers for the V20.0-to-V4.2.1 path. They keep no state between calls.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 更新フラグ編集
        ''' </summary>
        ''' <param name="objEditFlag">更新フラグ</param>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V20.Device.Common.CEnumDefine.EEditFlag _
                                        ) As V421.Device.Common.CEnumDefine.EEditFlag

            Dim objEFlag As V421.Device.Common.CEnumDefine.EEditFlag

            Return objEFlag

        End Function

    End Class

End Namespace
