Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace V50toV613.Common
    ''' <summary>
    ''' Shared helpers that convert common V50 values to V613.
    ''' </summary>
    Public Class CCommon
#Region "GetEditFlag"
        ''' <summary>
        ''' 変更フラグ取得
        ''' </summary>
        ''' <param name="objEditFlag">変更フラグ</param>
        ''' <returns>変更フラグ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            ' A value that matches none of the cases leaves ret at 0, the enum's default, instead
            ' of raising an error.
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag    'initialize value as default = Nothing value
            '----------------------------------------------------------------------------------
            ' 変換
            '----------------------------------------------------------------------------------
            Select Case objEditFlag
                ' Members are mapped by name, not by number, so the mapping holds even if the two
                ' enums number their members differently.
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditCancel
                    ret = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.EditCancel
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditDelete
                    ret = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.EditDelete
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditInsertCheck
                    ret = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.EditInsertCheck
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditOffCheck
                    ret = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.EditOffCheck
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditOnCheck
                    ret = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.EditOnCheck
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EditUpdateCheck
                    ret = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.EditUpdateCheck
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    ret = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NoEdit
            End Select
            Return ret
        End Function
#End Region
    End Class
End Namespace
