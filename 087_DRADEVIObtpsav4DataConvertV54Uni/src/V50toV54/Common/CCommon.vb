Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V50toV54.Common

    ''' <summary>
    ''' Converts user and account authentication settings from the V50 model into the V54 model.
    ''' Most fields are copied as they are; a few are renamed or derived.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' Translates an edit-state flag from the V50 enum to the V54 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag) _
            As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag

            ' Each V50 flag maps to the V54 member with the same name. A value with no case here
            ' falls out of the Select and returns the V54 enum's zero value, so a new V50 member
            ' needs its own case.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NEW
                    Return Device.Common.CEnumDefine.EEditFlag.NEW
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EMPTY
                    Return Device.Common.CEnumDefine.EEditFlag.EMPTY
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ADD
                    Return Device.Common.CEnumDefine.EEditFlag.ADD
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.EDIT
                    Return Device.Common.CEnumDefine.EEditFlag.EDIT
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DELETE
                    Return Device.Common.CEnumDefine.EEditFlag.DELETE
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.ERROR
                    Return Device.Common.CEnumDefine.EEditFlag.ERROR
                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.DELETE_ADD
                    Return Device.Common.CEnumDefine.EEditFlag.DELETE_ADD
            End Select

        End Function

    End Class

End Namespace
