' Holds shared helpers for the V322-to-V34 converters. One maps a V322 edit-state flag to the V34
' flag of the same name. The other turns a text setting into a Boolean and reads empty text as
' False. Both are stateless shared functions, so callers may use them in any order.
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322


Namespace V322toV34.Common

    Public Class CCommon

#Region "Get EditFlag"

        ''' <summary>
        ''' Get EditFlag
        ''' </summary>
        ''' <param name="objEditFlag">EditFlag.(EditFlag before conversion)</param>
        ''' <returns>EditFlag.(EditFlag after conversion)</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            ' Using New on an enum type yields its default, the member whose underlying value is 0
            ' if there is one, and this is returned for any flag the cases below do not match.
            Dim enmEditFlag = New DataObjectV34.Device.Common.CEnumDefine.EEditFlag

            ' The seven flags are paired by name, not by number, so renumbering either enum does
            ' not change the mapping.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Reached only for a value outside the seven cases, such as an integer cast into the
            ' V322 enum; no exception is raised, so an unknown flag silently becomes the V34
            ' default.
            Return enmEditFlag
        End Function

#End Region

#Region "Change Boolean"


        ''' <summary>
        ''' Conversion Boolean
        ''' </summary>
        ''' <param name="strParam">String to convert.</param>
        ''' <returns>Converted value.</returns>
        ''' <remarks>Converts "" to false.</remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In VB a Nothing string also compares equal to "", so both empty and null input
            ' return False here instead of reaching CBool.
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" and "False" in any letter case, and numeric text where "0"
                ' gives False and "1" gives True. Any other text, such as "yes", throws
                ' InvalidCastException, which is not caught here and reaches the caller.
                Return CBool(strParam)
            End If


        End Function

#End Region

    End Class

End Namespace
