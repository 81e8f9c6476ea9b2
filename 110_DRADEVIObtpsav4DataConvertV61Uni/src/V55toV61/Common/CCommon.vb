Imports v27 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports v31 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V55toV61.Common
Public Class CCommon

    ''' <summary>Get the EditFlag
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As v27.Device.Common.CEnumDefine.EEditFlag) As v31.Device.Common.CEnumDefine.EEditFlag
        ' Maps each V55 edit flag to the V61 flag of the same name. A value not listed falls
        ' through and returns the V61 enum's default (zero) value without raising an error.
        Select Case objEditFlag

            Case v27.Device.Common.CEnumDefine.EEditFlag.Create
                Return v31.Device.Common.CEnumDefine.EEditFlag.Create

            Case v27.Device.Common.CEnumDefine.EEditFlag.None
                Return v31.Device.Common.CEnumDefine.EEditFlag.None

            Case v27.Device.Common.CEnumDefine.EEditFlag.UserModified
                Return v31.Device.Common.CEnumDefine.EEditFlag.UserModified

            Case v27.Device.Common.CEnumDefine.EEditFlag.Ignore
                Return v31.Device.Common.CEnumDefine.EEditFlag.Ignore

            Case v27.Device.Common.CEnumDefine.EEditFlag.DataModified
                Return v31.Device.Common.CEnumDefine.EEditFlag.DataModified

            Case v27.Device.Common.CEnumDefine.EEditFlag.Delete
                Return v31.Device.Common.CEnumDefine.EEditFlag.Delete

            Case v27.Device.Common.CEnumDefine.EEditFlag.AbbrSetting
                Return v31.Device.Common.CEnumDefine.EEditFlag.AbbrSetting

        End Select
    End Function


End Class
End Namespace
