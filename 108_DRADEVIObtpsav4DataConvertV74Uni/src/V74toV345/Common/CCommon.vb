Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace V74toV345.Common
    ''' <summary>
    ''' Shared helpers for mapping values common to both model versions.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグを返します
        ''' </summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        ''' <returns>編集状態</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag

            ' Maps each V74 edit flag to the V345 member of the same name. A value not listed
            ' falls out of the Select, and the function then returns the enum's default (zero)
            ' value without raising an error.
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.create
                    Return CEnumDefine.EEditFlag.create
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.delete
                    Return CEnumDefine.EEditFlag.delete
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.duplicate
                    Return CEnumDefine.EEditFlag.duplicate
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.fix
                    Return CEnumDefine.EEditFlag.fix
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.none
                    Return CEnumDefine.EEditFlag.none
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.nothing
                    Return CEnumDefine.EEditFlag.nothing
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.update
                    Return CEnumDefine.EEditFlag.update
            End Select

        End Function

    End Class
End Namespace
