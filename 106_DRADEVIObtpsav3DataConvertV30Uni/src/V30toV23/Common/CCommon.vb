Imports DRADEVIO.bt.psa.v2

Namespace V30toV23.Common

    ''' <summary>
    ''' Maps each V3.0 edit flag to the V2.3 member of the same name. A value outside these cases
    ''' leaves the result at the V2.3 enum's default, zero.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Returns a fresh V2.3 enum value and never changes the caller's V3.0 value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag                                            'V31 2008.11.07 Mod Start '>>>
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Unknown
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Unknown
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Edited
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Edited
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Delete
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Reserve
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Reserve
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Share
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Share
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EDT_UNSET_EDIT
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.EDT_UNSET_EDIT
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.EDT_UNSET_NEW
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.EDT_UNSET_NEW
            End Select                                                         'V31 2008.11.07 Mod End '<<<

            Return EditFlag
        End Function

    End Class

End Namespace
