Namespace V53tov511s.Common
    ''' --------------------------------------------------------------
    ''' <summary>
    ''' OMCommon変換クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------
    Public Class CCommon
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' Editフラグ変換処理
        ''' </summary>
        ''' <param name="objEditFlag">変換前オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' --------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag
            ' Maps each edit flag to the member of the same name in the newer model. A value not
            ' listed leaves the Select without a Return, so the function returns the enum type's
            ' default, the member whose value is 0. A member added to either enum needs its own
            ' Case here to be mapped.
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DEL
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.DEL
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.MOD
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.MOD
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NON
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NON
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADD_DEL
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.ADD_DEL
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADD_MOD
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.ADD_MOD
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DEL_MOD
                    Return DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.DEL_MOD
            End Select
        End Function
    End Class
End Namespace
