Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace V30toV521.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag _
            ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim objReturn As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            ' Any value outside the seven cases leaves objReturn unassigned, so the V521 enum's
            ' default (zero) value is returned.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modify
                    objReturn = CEnumDefine.EEditFlag.Modify
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                    objReturn = CEnumDefine.EEditFlag.Delete
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NoExecute
                    objReturn = CEnumDefine.EEditFlag.NoExecute
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotApply
                    objReturn = CEnumDefine.EEditFlag.NotApply
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Read
                    objReturn = CEnumDefine.EEditFlag.Read
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Register
                    objReturn = CEnumDefine.EEditFlag.Register
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Unregister
                    objReturn = CEnumDefine.EEditFlag.Unregister
            End Select
            Return objReturn
        End Function
        '========================================================================================
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text gives False, and so does Nothing, which VB compares equal to "". Other
            ' text goes to CBool, which accepts "True" or "False" in any case, or a number. So "0"
            ' gives False and "2" gives True. Any other text throws InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
