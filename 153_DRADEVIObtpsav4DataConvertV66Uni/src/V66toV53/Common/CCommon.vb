' Two shared helpers for the V66-to-V53 conversion. GetEditFlag maps the edit-state enum member by
' member. ConvertFunctionLimitV66toV53forPrint turns a V66 print-limit string into the V53 value
' chosen by an application option.
Imports _V53EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports _V66EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine
Imports WELTAREL_CLASS_SQL = DRADEVIO.bt.psa

Namespace V66toV53.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As _V66EnumDefine.EEditFlag) As _V53EnumDefine.EEditFlag
            ' ret is never changed. Any V66 value not matched below therefore comes back as the
            ' default V53 enum value (zero) instead of raising an error.
            Dim ret As New _V53EnumDefine.EEditFlag
            ' Each case maps members by name rather than by number, so the two enums may number
            ' their members differently.
            Select Case objEditFlag
                Case _V66EnumDefine.EEditFlag.Modified
                    Return _V53EnumDefine.EEditFlag.Modified
                Case _V66EnumDefine.EEditFlag.Appended
                    Return _V53EnumDefine.EEditFlag.Appended
                Case _V66EnumDefine.EEditFlag.Deleted
                    Return _V53EnumDefine.EEditFlag.Deleted
                Case _V66EnumDefine.EEditFlag.Registered
                    Return _V53EnumDefine.EEditFlag.Registered
                Case _V66EnumDefine.EEditFlag.NotRegistered
                    Return _V53EnumDefine.EEditFlag.NotRegistered
                Case _V66EnumDefine.EEditFlag.OnError
                    Return _V53EnumDefine.EEditFlag.OnError
                Case _V66EnumDefine.EEditFlag.OnErrorDuplicate
                    Return _V53EnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return ret
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' V66→V53
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertFunctionLimitV66toV53forPrint(ByVal source As String, ByVal oAppOption As WELTAREL_CLASS_SQL.V2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            ' Only the exact, case-sensitive text "Off" stays "Off"; anything else, including
            ' Nothing or an empty string, is treated as enabled. For example, "BlackOnly" becomes
            ' "All" when BulkFunctionConvertTrueIsColor is True, and stays "BlackOnly" otherwise.
            ' oAppOption is read only when source is not "Off".
            If ("Off".Equals(source)) Then
                Return ("Off")
            ElseIf (oAppOption.BulkFunctionConvertTrueIsColor) Then
                source = "All"
                Return (source)
            Else
                Return "BlackOnly"
            End If
        End Function


    End Class
End Namespace
