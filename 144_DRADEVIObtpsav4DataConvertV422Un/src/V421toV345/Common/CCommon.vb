' Maps an edit-state value from the V421 enum to the V345 member of the same name, rather than
' copying the underlying number.
Namespace V421toV345.Common
    Public Class CCommon

        ''' <summary>
        ''' Data Convert for Common EnumDefine(Device) EEditFlag.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag

            Dim changeValue As Integer
            ' iReturn starts unassigned, so a V421 value matching none of the Cases (Modified,
            ' Registered, Appended, Deleted) comes back as the V345 enum's zero value.
            Dim iReturn As DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag


            ' The enum is widened to Integer, and each Case casts a V421 member for comparison, so
            ' the match is made on the V421 numeric value.
            changeValue = objEditFlag

            Select Case changeValue

                Case CType(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)

                    iReturn = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified

                Case CType(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)

                    iReturn = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered

                Case CType(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)

                    iReturn = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended

                Case CType(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)

                    iReturn = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified

                Case CType(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)

                    iReturn = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case CType(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)

                    iReturn = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered

                Case CType(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag)

                    iReturn = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered

            End Select

            ' Example: V421 Deleted matches the Deleted Case and returns V345 Deleted, whatever
            ' number either enum gives that member.
            Return iReturn

        End Function


    End Class
End Namespace
