Imports ACWC = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V512stoV54.Common
	''' <summary>
	''' Shared helpers for the V512s to V54 conversion.
	''' </summary>
	Public Class CCommon

        ''' <summary>
        ''' Maps by member name, not by numeric value, so the two enums may number their members
        ''' differently. A value with no Case falls off the end and returns Nothing, which is the
        ''' V54 member whose value is 0. A member added to either enum needs its own Case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As ACWC.Device.Common.CEnumDefine.EEditFlag) As V54.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Edited
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Edited
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.None
                    Return V54.Device.Common.CEnumDefine.EEditFlag.None
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Add
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Add
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Delete
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Option
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Option
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Regist
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Regist
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Cancel
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Cancel
            End Select
        End Function

    End Class
End Namespace
