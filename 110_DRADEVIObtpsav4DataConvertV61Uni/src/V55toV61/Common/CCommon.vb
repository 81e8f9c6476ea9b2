' Maps a V55 edit flag onto the matching V61 edit flag value.
Imports v27 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports v31 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V55toV61.Common
Public Class CCommon

    ''' <summary>Get the EditFlag
    ''' </summary>
    Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As v27.Device.Common.CEnumDefine.EEditFlag) As v31.Device.Common.CEnumDefine.EEditFlag
        ' Appended, Registered and Deleted map to the V61 members of the same name. Any other
        ' value matches no Case, reaches End Function and so returns the enum's default zero
        ' value.
        Select Case objEditFlag

            Case v27.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v31.Device.Common.CEnumDefine.EEditFlag.Appended

            Case v27.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v31.Device.Common.CEnumDefine.EEditFlag.Registered

            Case v27.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v31.Device.Common.CEnumDefine.EEditFlag.Registered

            Case v27.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v31.Device.Common.CEnumDefine.EEditFlag.Registered

            Case v27.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v31.Device.Common.CEnumDefine.EEditFlag.Registered

            Case v27.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v31.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case v27.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v31.Device.Common.CEnumDefine.EEditFlag.Registered

        End Select
    End Function


End Class
End Namespace
