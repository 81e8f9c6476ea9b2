Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V511stoV611.Common
Public Class CCommon
    ''' <summary>
    ''' Maps by member name rather than numeric value, so the two enums may number their members
    ''' differently. A value with no matching Case returns Nothing, which for an enum is its zero
    ''' value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As EEditFlag
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eEdit_Add
                Return EEditFlag.eEdit_Add
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eEdit_None
                Return EEditFlag.eEdit_None
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eEdit_Update
                Return EEditFlag.eEdit_Update
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eEdit_Check
                Return EEditFlag.eEdit_Check
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eEdit_Delete
                Return EEditFlag.eEdit_Delete
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eEdit_Release
                Return EEditFlag.eEdit_Release
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.eEdit_DeleteFromDel
                Return EEditFlag.eEdit_DeleteFromDel
        End Select
    End Function

End Class
End Namespace
