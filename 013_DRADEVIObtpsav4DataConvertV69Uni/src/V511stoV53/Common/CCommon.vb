' Maps V511s edit-flag values to the V53 edit-flag enum, one case per member, matched by member
' name rather than by numeric value.
Imports KM = DRADEVIO.bt.psa.v4

Namespace V511stoV53.Common
Public Class CCommon

#Region "Function"

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag
        ' Seven members are mapped. A value not listed falls out of the Select without a Return,
        ' so the function yields the V53 enum's default value, zero, instead of throwing.
        Select Case objEditFlag
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            ' The two error states map to separate values, so a duplicate error stays distinct
            ' from a general one.
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return KM.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

#End Region

#Region "+IsValid()"


#End Region

End Class
End Namespace
