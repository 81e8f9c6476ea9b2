' Maps the V612 edit-flag enum onto the smaller V40 set by numeric value. Several V612 values
' collapse onto the same V40 flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Namespace V612toV40.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            ' The cases compare the enum's underlying numbers: 1 and 4 both become Appended, and
            ' 2, 5 and 6 all become Deleted.
            Select Case objEditFlag
                Case 0
                    Return v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case 1
                    Return v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case 2
                    Return v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case 3
                    Return v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case 4
                    Return v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case 5
                    Return v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case 6
                    Return v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                ' Any other value leaves the Select without a Return, so the function yields the
                ' default value of the V40 enum type.
                Case Else

            End Select
        End Function
    End Class
End Namespace
