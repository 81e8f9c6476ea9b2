Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V42toV401.Common
    ''' <summary>
    ''' Maps each member by name rather than by numeric value, so the V42 and V401 enums need not
    ''' number their members alike.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' The unqualified return type resolves through the Imports to the V401 enum, while the
        ''' parameter stays fully qualified to V42.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' A value matching no Case falls out of the Select, and the function then returns the
            ' V401 enum's default, zero.
            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NOADD
                    Return CEnumDefine.EEditFlag.NOADD
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.DONTCARE
                    Return CEnumDefine.EEditFlag.DONTCARE
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.FIXED
                    Return CEnumDefine.EEditFlag.FIXED
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.DISABLE
                    Return CEnumDefine.EEditFlag.DISABLE
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.SELECT_ON
                    Return CEnumDefine.EEditFlag.SELECT_ON
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.SELECT_OFF
                    Return CEnumDefine.EEditFlag.SELECT_OFF
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.SELECT_MU
                    Return CEnumDefine.EEditFlag.SELECT_MU
            End Select

        End Function


    End Class
End Namespace
