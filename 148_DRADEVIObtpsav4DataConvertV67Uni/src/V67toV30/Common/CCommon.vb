' Translates edit-state flags from the V67 enum to the V30 enum of the same member names. The
' track converter uses it for every track item it writes.
Namespace V67toV30.Common

    Public Class CCommon

        ''' <summary>
        ''' Matches each V67 member to its V30 namesake. A value not listed falls out of the Select,
        ''' and the function then returns the V30 enum's default value.
        ''' </summary>
        Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class

End Namespace
