Namespace v51toV34.Common
    Public Class CCommon
        ''' <summary>
        ''' Each V51 edit flag maps to the V34 flag of the same name. A value not listed leaves rtn
        ''' at the enum default, with underlying value 0, and no error is raised.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV51.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            Dim rtn As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            ' Matching by member name rather than by numeric cast keeps the result right even if
            ' the two enums number their members differently.
            Select Case objEditFlag
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.INSERT
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.INSERT
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NOCHANGE
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NOCHANGE
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.UPDATE
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.UPDATE
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.DELETE
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.DUMMY_ABBR_INFO
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.DUMMY_ABBR_INFO
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.SHARED_ABBR_INFO
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.SHARED_ABBR_INFO
                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.PERSONAL_ABBR_INFO
                    rtn = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.PERSONAL_ABBR_INFO
            End Select
            Return rtn
        End Function
    End Class
End Namespace
