Namespace v5211toV322.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each flag by name, not by numeric value, so the two enums may number their members
        ''' differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Dim newEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Added
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Added
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Comparing
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Comparing
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.EditFailure
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EditFailure
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.EditSuccess
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EditSuccess
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Initialized
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Initialized
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Removed
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Removed
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Updated
                    Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Updated
            End Select
            ' A flag with no matching case falls through to here. newEditFlag is never assigned,
            ' so this returns the zero value of the v322 enum.
            Return newEditFlag
        End Function
    End Class
End Namespace
