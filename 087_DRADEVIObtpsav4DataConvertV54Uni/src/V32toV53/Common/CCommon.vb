Namespace V32toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Get EditFlag of the DataObjectV53
        ''' </summary>
        ''' <param name="objEditFlag">CEnumDefine.EditFlag</param>
        ''' <returns>CEnumDefine.EditFlag of DataObjectV53</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' Maps each V32 flag to the V53 flag of the same name. A value not listed falls out of
            ' the Select, and the function then returns the V53 enum's zero value.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADD
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.READ
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.READ
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.EDIT
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.EDIT
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.ADDNEW
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ADDNEW
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.TRANSLATE
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.TRANSLATE
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.MIGRATE
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.MIGRATE
            End Select
        End Function

        ''' <summary>
        ''' Convert Boolean
        ''' </summary>
        ''' <param name="strParam">String</param>
        ''' <returns>Boolean</returns>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            ' Nothing compares equal to "" in Visual Basic, so both null and empty give False.
            ' Other text goes to CBool, which accepts "True" or "False" in any case, or a number
            ' ("0" gives False, "2" gives True). Any other text throws InvalidCastException.
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function

    End Class
End Namespace
