' Maps a V422 edit flag to the V61 edit flag of the same name.
Imports v4V422Obj = DRADEVIO.bt.psa.v4.DataObjectV422
Imports v4V61Obj = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V422toV61.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As v4V422Obj.Device.Common.CEnumDefine.EEditFlag) As v4V61Obj.Device.Common.CEnumDefine.EEditFlag
        ' Select Case runs only the first Case that matches, so each flag maps through its first
        ' listed Case. A value matching no Case reaches End Function without a Return and yields
        ' the default of the V61 enum, numeric zero.
        Select Case objEditFlag
            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.Registered

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.Registered

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.Registered

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.Registered

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.Modified

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.Modified

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.Deleted

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.Deleted

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.Modified

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.Modified

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.Appended

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.Appended

            Case v4V422Obj.Device.Common.CEnumDefine.EEditFlag.Modified

                Return v4V61Obj.Device.Common.CEnumDefine.EEditFlag.Modified

        End Select

    End Function

End Class
End Namespace
