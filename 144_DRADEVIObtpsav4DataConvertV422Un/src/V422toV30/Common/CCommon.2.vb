Namespace V422toV30.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each edit flag to the member of the same name in the older enum.
        ''' </summary>
        Public Shared Function GetEditFlag( _
                ByVal objEditFlag As DataObjectV422.Device.Common.CEnumDefine.EEditFlag _
        ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Dim _EditFlag As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            ' A value with no matching Case returns the default value of the older enum, because
            ' _EditFlag is never assigned in that case.
            Select Case objEditFlag
                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Append
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Append

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NoEdit

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modify
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modify

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.AppendEx
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.AppendEx

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SIDAppend
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.SIDAppend

                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SIDReplace
                    _EditFlag = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.SIDReplace

            End Select
            Return _EditFlag
        End Function

    End Class

End Namespace
