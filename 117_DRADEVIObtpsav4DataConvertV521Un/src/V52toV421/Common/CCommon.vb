Namespace V52toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' DataObjectV521 Common のEditFlagから DataObjectV521 Common EditFlagへの変換
        ''' </summary>
        ''' <param name="objEditFlag">DataObjectV521 Common のEditFlag</param>
        ''' <returns>DataObjectV521 Common EditFlags</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            ' Maps each listed edit flag to the flag of the same name. Any other value, including
            ' one the enum gains later, falls through and returns Nothing, which for an enum is
            ' its zero value. New flags must be added here to survive the conversion.
            Dim _returnEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag = Nothing
            Select Case objEditFlag
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_CREATE
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_CREATE
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_DO_NOT_USE
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_DO_NOT_USE
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_EDIT_DATA
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_EDIT_DATA
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_EDIT_KEY
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_EDIT_KEY
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_INIT
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_INIT
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_KEY_INIT
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_KEY_INIT
                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_TEMP_SAVE
                    _returnEditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.FLG_UNITY_TEMP_SAVE
            End Select
            Return _returnEditFlag

        End Function

    End Class
End Namespace
