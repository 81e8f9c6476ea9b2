' Shared helpers for converting v4.0 data objects. One maps the device edit-flag enumeration
' member by member into its v5.3 form. The other turns a stored string into a Boolean. Neither
' keeps any state, so they can be called in any order.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DO_V40_Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DO_V53_Device = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V40toV53.Common

    Public Class CCommon

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Get Device.Common.CEnumDefine.EEditFlag
        ''' </summary>
        ''' <param name="objEditFlag">Edit flag of source.</param>
        ''' <returns>Device.Common.CEnumDefine.EEditFlag</returns>
        ''' --------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DO_V40_Device.CEnumDefine.EEditFlag _
                                           ) As DO_V53_Device.CEnumDefine.EEditFlag

            ' Each of the seven v4.0 members maps to the v5.3 member of the same name. Any other
            ' value falls out of the Select Case without reaching a Return, so the function gives
            ' the default (zero) value of the v5.3 enumeration.
            Select Case objEditFlag
                Case DO_V40_Device.CEnumDefine.EEditFlag.Modified
                    Return DO_V53_Device.CEnumDefine.EEditFlag.Modified
                Case DO_V40_Device.CEnumDefine.EEditFlag.Appended
                    Return DO_V53_Device.CEnumDefine.EEditFlag.Appended
                Case DO_V40_Device.CEnumDefine.EEditFlag.Deleted
                    Return DO_V53_Device.CEnumDefine.EEditFlag.Deleted
                Case DO_V40_Device.CEnumDefine.EEditFlag.Registered
                    Return DO_V53_Device.CEnumDefine.EEditFlag.Registered
                Case DO_V40_Device.CEnumDefine.EEditFlag.NotRegistered
                    Return DO_V53_Device.CEnumDefine.EEditFlag.NotRegistered
                Case DO_V40_Device.CEnumDefine.EEditFlag.OnError
                    Return DO_V53_Device.CEnumDefine.EEditFlag.OnError
                Case DO_V40_Device.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DO_V53_Device.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' --------------------------------------------------------------------
        ''' <summary>
        '''     Convert String to Boolean. An empty string is False.
        ''' </summary>
        ''' <param name="strParam">String to convert.</param>
        ''' <returns>Boolean</returns>
        ''' --------------------------------------------------------------------
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, Nothing compares equal to "", so a null string also returns False
            ' here.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text. For example,
            ' "1" gives True and "0" gives False. Other text such as "yes" raises
            ' InvalidCastException.
            Return CBool(strParam)
        End Function
    End Class

End Namespace
