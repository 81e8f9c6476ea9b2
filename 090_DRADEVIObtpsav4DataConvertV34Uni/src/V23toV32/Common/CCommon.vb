' Holds two helpers for the V23-to-V32 conversion: one maps edit flags between the two versions'
' enums, and the other turns a setting string into a Boolean.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV32.Common
    Public Class CCommon
        ''' <summary>
        ''' Each V23 edit flag is matched by member name in its own case, so the result does not
        ''' depend on the two enums giving their members equal numbers.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag) _
                As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' If objEditFlag matches none of the seven cases, for example a number cast to the
            ' enum, objRet keeps the enum's default value of zero and that value is returned.
            Dim objRet As DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objRet = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objRet
        End Function

        ''' <summary>
        ''' Convert string to Boolean. If "" is "False".
        ''' </summary>
        ''' <param name="strParam">source param</param>
        ''' <returns>destination param(bool)</returns>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to "", so Nothing returns False
            ' too.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any case, and numeric text such as "1" (True) or
            ' "0" (False); any other text raises InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class
End Namespace
