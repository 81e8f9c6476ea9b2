' Shared helpers for the V322-to-V612 conversion. One maps the edit flag enum between the two
' versions, and one turns the old string parameters into the new Boolean ones.
Namespace V322toV612.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven V322 flags maps to the V612 flag of the same name. A value outside
            ' these falls through the Select, and the function then returns the enum's zero value,
            ' as VB does for a function that ends without Return.
            Select Case objEditFlag
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ' ADD-S 2018/02/12 No.75
        ''' <summary>
        ''' パラメータの変換(string @ boolean)
        ''' </summary>
        ''' <param name="strParam">[I/ ]string</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string, and also Nothing, since VB's string = treats Nothing as equal to
            ' "", gives False instead of reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" and "False" in any letter case, and numeric text, so "0" gives
            ' False and "1" gives True. Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function
        ' ADD-E 2018/02/12 No.75

    End Class
End Namespace
