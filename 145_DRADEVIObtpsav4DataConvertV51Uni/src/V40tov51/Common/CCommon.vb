' Shared helpers for the 4.0-to-5.1 converters: one maps edit-flag enums between the two versions
' by name, and the other turns 4.0 text flags into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine


Namespace V40tov51.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven 4.0 flags maps to the 5.1 member of the same name. A value outside
        ''' those cases leaves the Select without a Return, so the function gives the enum's default
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' In VB a Nothing string equals "", so Nothing and "" both give False. Other text uses
        ''' VB's string-to-Boolean conversion: "True" or "false" in any case, or a number where
        ''' nonzero means True. So "1" gives True and "0" gives False, and any other text throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then

                Return False

            Else

                Return CType(strParam, Boolean)

            End If

        End Function


    End Class
End Namespace
