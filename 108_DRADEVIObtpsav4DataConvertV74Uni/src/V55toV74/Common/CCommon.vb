' Translates a V55 edit-state flag into the V74 flag of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Namespace V55toV74.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            Dim EEditFlag As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag
            ' Members are matched by name, not by numeric value, so the two enums do not need to
            ' number their members the same way.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select
            ' A value that matches none of the seven cases falls through and returns the
            ' unassigned local. That is the zero value of the V74 enum, not an error.
            Return EEditFlag
        End Function

    End Class
End Namespace
