Namespace V55toV69.Common

    ''' <summary>
    ''' Shared helpers used by the V55 to V69 converters.
    ''' </summary>
    Public Class CCommon
        '''--------------------------------------------------------------------------------------------''' 
        ''' <summary>
        ''' GetEditFlag
        ''' 機能: EditFlagを取得する
        ''' 引数: EnumEditFlagを編集する
        ''' 戻り値: EnumEditFlag
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        '''--------------------------------------------------------------------------------------------'''
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            ' There is no Case Else, so a source value not listed below leaves returnValue at the
            ' V69 enum's default zero value. Adding a V55 member needs a matching Case here.
            Dim returnValue As DataObjectV69.Device.Common.CEnumDefine.EEditFlag

            ' Members are matched by name, not by number, so the two enums may use different
            ' underlying values.
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ADD
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NONE
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NONE
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.EDIT
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.EDIT
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.DELETE
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.ADD_NOW
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.ADD_NOW
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.DELETE_NOW
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.DELETE_NOW
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.FAILURE_IN_RESULT
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.FAILURE_IN_RESULT
            End Select

            '返却
            Return returnValue

        End Function

    End Class

End Namespace
