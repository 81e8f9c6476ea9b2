' Shared helpers for the V30-to-V521 conversion: GetEditFlag maps an edit state between the two
' versions' enums, and ChengeBoolean turns the string flags of V30 objects into Booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace V30toV521.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag _
            ) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim objReturn As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V30 members maps to the V521 member of the same name; a value
            ' outside these cases leaves objReturn at its default, the zero value of the V521
            ' enum.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    objReturn = CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    objReturn = CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objReturn = CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    objReturn = CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objReturn = CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    objReturn = CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objReturn = CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return objReturn
        End Function
        '========================================================================================
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Empty text gives False, and so does Nothing, which VB string equality treats as
            ' empty; any other text goes to CBool, which accepts "True" or "False" in any case and
            ' numeric text (nonzero is True), and throws InvalidCastException on anything else.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
