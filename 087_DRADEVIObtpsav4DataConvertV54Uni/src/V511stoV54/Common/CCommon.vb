Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports V2 = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV54.Common

    ''' <summary>
    ''' Commonクラス的な存在です.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        ''' <summary>
        ''' EditFlagを取得します.
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V2.Device.Common.CEnumDefine.EEditFlag _
           ) As DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            ' Maps each V2 flag to the V54 member of the same name. A value outside these cases
            ' falls through, and the function then returns the V54 enum's zero value, because a VB
            ' function that ends without Return yields its type's default.
            Select Case objEditFlag
                Case V2.Device.Common.CEnumDefine.EEditFlag.[New]
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.[New]
                Case V2.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Delete
                Case V2.Device.Common.CEnumDefine.EEditFlag.Edited
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Edited
                Case V2.Device.Common.CEnumDefine.EEditFlag.Invalid
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Invalid
                Case V2.Device.Common.CEnumDefine.EEditFlag.Lock
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Lock
                Case V2.Device.Common.CEnumDefine.EEditFlag.Valid
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Valid
                Case V2.Device.Common.CEnumDefine.EEditFlag.Unknown
                    Return DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Unknown
            End Select

        End Function

    End Class

End Namespace
