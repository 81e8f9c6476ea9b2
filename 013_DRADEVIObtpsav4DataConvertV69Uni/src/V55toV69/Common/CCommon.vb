' Translates a V55 edit flag into the V69 edit flag of the same name.
Namespace V55toV69.Common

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
            ' If the input matches none of the listed members, returnValue is never assigned and
            ' the function returns the V69 enum's zero value.
            Dim returnValue As DataObjectV69.Device.Common.CEnumDefine.EEditFlag

            ' The mapping goes by member name, not by numeric value. Appended, Registered,
            ' Modified and Deleted each map to their V69 namesake even if the two enums number
            ' them differently.
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    returnValue = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select

            '返却
            Return returnValue

        End Function

    End Class

End Namespace
