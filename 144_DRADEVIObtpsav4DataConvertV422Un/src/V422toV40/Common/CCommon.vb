' Maps edit-state flags from the v4.22 enum to the member of the same name in the v4.0 enum, so
' that the edit status of each record survives conversion.
Imports commonDefineV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports CommonDefineV422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine

Namespace V422toV40.Common

    Public Class CCommon

        ''' =====================================================================
        ''' <summary>
        ''' Convert CEnumDefine.EditFlag V422 to V40
        ''' </summary>
        ''' <param name="objEditFlag">object of data</param>
        ''' <returns>Return enum of CEnumDefine.EditFlag</returns>
        ''' =====================================================================
        Public Shared Function GetEditFlag(ByVal objEditFlag As CommonDefineV422.EEditFlag) As commonDefineV40.EEditFlag
            ' Each of the seven members is matched by name, not by numeric value. A value outside
            ' these cases falls off the end of the function and returns the V40 enum's default,
            ' the value zero. Adding a member to either enum needs a matching Case here.
            Select Case objEditFlag
                Case CommonDefineV422.EEditFlag.Modified
                    Return commonDefineV40.EEditFlag.Modified
                Case CommonDefineV422.EEditFlag.Appended
                    Return commonDefineV40.EEditFlag.Appended
                Case CommonDefineV422.EEditFlag.Deleted
                    Return commonDefineV40.EEditFlag.Deleted
                Case CommonDefineV422.EEditFlag.Registered
                    Return commonDefineV40.EEditFlag.Registered
                Case CommonDefineV422.EEditFlag.NotRegistered
                    Return commonDefineV40.EEditFlag.NotRegistered
                Case CommonDefineV422.EEditFlag.OnError
                    Return commonDefineV40.EEditFlag.OnError
                Case CommonDefineV422.EEditFlag.OnErrorDuplicate
                    Return commonDefineV40.EEditFlag.OnErrorDuplicate
            End Select

        End Function
    End Class

End Namespace
