' Translates a V422 edit-state enum value into the V401 member of the same name, matching by name
' instead of casting the number.
Namespace V422toV401.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            Dim dvEditFlag As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag
            ' Seven members are mapped one to one; for example, V422 Deleted becomes V401 Deleted.
            ' A value that matches no Case leaves dvEditFlag at its default numeric value of zero,
            ' and that zero is returned.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                    dvEditFlag = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                    dvEditFlag = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                    dvEditFlag = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    dvEditFlag = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    dvEditFlag = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                    dvEditFlag = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    dvEditFlag = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return dvEditFlag
        End Function
    End Class
End Namespace
