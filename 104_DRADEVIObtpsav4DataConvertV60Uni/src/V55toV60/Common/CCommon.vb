Namespace V55toV60.Common

    ''' <summary>
    ''' Shared helpers used by the V55 to V60 converters.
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
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV60.Device.Common.CEnumDefine.EEditFlag
            ' There is no Case Else, so a source value not listed below leaves returnValue at the
            ' V60 enum's default zero value. Adding a V55 member needs a matching Case here.
            Dim returnValue As DataObjectV60.Device.Common.CEnumDefine.EEditFlag

            ' Members are matched by name, not by number, so the two enums may use different
            ' underlying values.
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    returnValue = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                    returnValue = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                    returnValue = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                    returnValue = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                    returnValue = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                    returnValue = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                    returnValue = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.OnError
            End Select

            '返却
            Return returnValue

        End Function

    End Class

End Namespace
