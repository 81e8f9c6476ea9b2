Namespace V42toV71.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V42 edit flag to the V71 member of the same name. Any value not listed returns the
    ''' enum's default, which is underlying value 0, and raises no error. A flag added to V42 needs
    ''' its own case here.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
        Dim editFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag

            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Update
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Update

            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Other
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Other

            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Insert
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Insert

            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Available
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Available

            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.CannotUse_OtherBoxMember
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.CannotUse_OtherBoxMember

            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.CannotUse_AppUser
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.CannotUse_AppUser

            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.CannotUse_NewlyRegistered
                editFlag = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.CannotUse_NewlyRegistered

        End Select

        Return editFlag

    End Function

End Class
End Namespace
