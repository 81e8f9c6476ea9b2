' Translates the v4.22 edit-state enum into the v3.0 one, matching members by name rather than by
' underlying numeric value.
Namespace V422toV30.Common

    Public Class CCommon

        ''' <summary>
        ''' Handles seven named states; for example, Deleted in v4.22 becomes Deleted in v3.0,
        ''' whatever numbers each enum assigns. A value outside these cases leaves _EditFlag
        ''' unassigned, so the method returns the v3.0 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag( _
                ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag _
        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Dim _EditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return _EditFlag
        End Function

    End Class

End Namespace
