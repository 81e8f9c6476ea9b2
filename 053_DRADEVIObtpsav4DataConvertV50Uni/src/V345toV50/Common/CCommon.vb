Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace V345toV50.Common
    Public Class CCommon

        ''' <summary>
        ''' data compare flag(update)
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV345.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Maps each member by name, so the result holds even if the numeric values differ
            ' between the two enums. A value not listed falls out of the Select, and the function
            ' returns the V50 enum's default value (zero).
            Select Case objEditFlag
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.CREATE
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.CREATE
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DUMMY
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DUMMY
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.DUPLICATE
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DUPLICATE
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.MOVE
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.MOVE
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.ZERLO
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ZERLO
            End Select
        End Function
    End Class
End Namespace
