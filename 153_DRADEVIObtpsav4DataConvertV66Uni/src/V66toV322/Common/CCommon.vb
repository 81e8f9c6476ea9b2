Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine


Namespace V66toV322.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each edit flag by name. A value not listed falls out of the Select, and the function
    ''' then returns the default V322 enum value, which is zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AddEdit
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.AddEdit
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ChangeKey
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ChangeKey
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Check
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Check
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.UserPassword
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.UserPassword
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.AdminPassword

                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.AdminPassword
            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.ForgeryPassword
                Return DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ForgeryPassword


        End Select

    End Function


End Class
End Namespace
