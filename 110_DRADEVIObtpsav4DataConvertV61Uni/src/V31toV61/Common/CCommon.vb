' Shared helpers that the V31-to-V61 converters use to translate values between the two models.
' GetEditFlag maps a V31 edit flag to the V61 member of the same name, and ChengeBoolean turns the
' V31 string-typed flags into Booleans.
Namespace V31toV61.Common
#Region " lCommon "
    Public Class CCommon

#Region " public "

        ''' <summary>
        ''' EditFlagのenum変換
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag
            ' Appended, Deleted, Modified and Registered each map to their V61 namesake. A value
            ' with no matching case falls out of the Select, and the function then returns the
            ' default value of the V61 enum.
            Select Case objEditFlag
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Function
        ''' <summary>
        ''' Boolean型へ変換
        ''' </summary>
        ''' <param name="strParam">変換する値</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Visual Basic treats Nothing as equal to "" in this comparison, so both a Nothing and
            ' an empty string give False without reaching CBool.
            If (strParam = "") Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text where "0" gives
            ' False and any other number gives True. Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function


#End Region

    End Class

#End Region
End Namespace
