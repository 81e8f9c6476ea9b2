Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine


Namespace V40tov51.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each 4.0 flag to the 5.1 flag of the same name. A value not listed reaches End
        ''' Function and returns the 5.1 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV51.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ADD

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ANNOUNCEMENT_ONLY

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.ANNOUNCEMENT_ONLY
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DEL

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.DEL
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.EDIT

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.EDIT
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NON
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NON
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.REGISTRATION

                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.REGISTRATION
                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.USE_SETTING_VALUE
                    Return DataObjectV51.Device.Common.CEnumDefine.EEditFlag.USE_SETTING_VALUE
            End Select
        End Function

        ''' <summary>
        ''' Nothing also compares equal to "" in Visual Basic, so both give False. Other text goes
        ''' through CType: "True"/"False" in any case and numeric strings convert, and anything else
        ''' throws InvalidCastException.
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
