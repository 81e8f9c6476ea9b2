' Maps V23 edit flags to the V53 enumeration member by member, and turns setting strings into
' Boolean values, reading an empty string as False.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace V23toV53.Common
    Public Class CCommon
       
        ''' <summary>
        ''' change edit flag
        ''' </summary>
        ''' <param name="objEditFlag">value of edit flag source </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Flags are matched by member name, not by numeric value, so the mapping holds even if
            ' the two enums number their members differently; a value outside these seven cases
            ' reaches End Function without a Return and yields the default value of the V53 enum
            ' type.
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' change Boolean
        ''' </summary>
        ''' <param name="strParam">value of boolean </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In VB, Nothing also compares equal to "", so a missing value gives False instead of
            ' reaching CBool.
            If (strParam = "") Then Return False
            ' CBool accepts "True" or "False" in any letter case, and numeric text: "0" gives
            ' False, while "1" or "-5" gives True; any other text raises InvalidCastException.
            Return CBool(strParam)
        End Function

    End Class

End Namespace
