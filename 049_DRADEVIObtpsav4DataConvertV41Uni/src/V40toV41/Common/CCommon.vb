Namespace V40toV41.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V40 flag to the V41 flag of the same name. Any other value falls through and
        ''' returns the enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV41.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ADD_DEL
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ADD_DEL


                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.ADD

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.CHANGE
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CHANGE

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.CHGDEL
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.CHGDEL

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.DEL
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.DEL

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NONE
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NONE

                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NOTHING
                    Return DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NOTHING

            End Select
        End Function

        ''' <summary>
        ''' Both "" and Nothing give False, because VB treats Nothing as equal to "". Other text
        ''' goes through CBool, which accepts "True", "False" or numbers and throws
        ''' InvalidCastException for anything else.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return False
            End If
            Return CBool(strParam)
        End Function

    End Class
End Namespace
