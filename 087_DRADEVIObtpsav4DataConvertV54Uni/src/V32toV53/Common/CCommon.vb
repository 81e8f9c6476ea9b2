' Holds small helpers shared by the V32 to V53 converters: one maps the V32 edit flag enumeration
' onto the V53 one member by member, and the other turns the string flags of V32 settings into
' Booleans.
Namespace V32toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Get EditFlag of the DataObjectV53
        ''' </summary>
        ''' <param name="objEditFlag">CEnumDefine.EditFlag</param>
        ''' <returns>CEnumDefine.EditFlag of DataObjectV53</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V32 members maps to the V53 member of the same name; any other
            ' value matches no Case, so the function returns the default zero value of the V53
            ' enum.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' Convert Boolean
        ''' </summary>
        ''' <param name="strParam">String</param>
        ''' <returns>Boolean</returns>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            ' Nothing compares equal to an empty string in VB, so both give False. Other text goes
            ' through CBool: "True" or "false" in any case and numbers are accepted, "0" gives
            ' False and "1" gives True, while text such as "yes" throws InvalidCastException.
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function

    End Class
End Namespace
