' Translates a record edit-state flag from the V3.0 enumeration to the V2.3 enumeration, member by
' member, in one shared function that keeps no state.
Imports DRADEVIO.bt.psa.v2

Namespace V30toV23.Common

    Public Class CCommon

        ''' <summary>
        ''' Each of the seven V3.0 members maps to the V2.3 member of the same name through an
        ''' explicit case rather than a numeric cast, so the result holds even if the two enums
        ''' number their members differently.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DataObjectV23.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlag As DataObjectV23.Device.Common.CEnumDefine.EEditFlag

            ' A value that matches no case leaves EditFlag at its default, the enum's zero value,
            ' which is then returned without any error.
            Select Case objEditFlag                                            'V31 2008.11.07 Mod Start '>>>
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    EditFlag = DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select                                                         'V31 2008.11.07 Mod End '<<<

            Return EditFlag
        End Function

    End Class

End Namespace
