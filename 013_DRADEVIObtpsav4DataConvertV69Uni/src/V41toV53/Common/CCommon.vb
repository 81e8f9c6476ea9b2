' Maps a V41 edit-flag enum value to the V53 edit-flag member of the same name.
Option Explicit On
Option Strict On
Option Infer Off
Imports DataObjectSrcV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectDestV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V41toV53.Common
Public Class CCommon
    ''' <summary>
    ''' Translation goes by member name through explicit cases, not by numeric value, so the two
    ''' enums may number their members differently.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectSrcV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectDestV53.Device.Common.CEnumDefine.EEditFlag
        Dim _ReturnValue As DataObjectDestV53.Device.Common.CEnumDefine.EEditFlag

        ' Registered, Appended, Deleted and Modified each map to their namesake. A value that
        ' matches no Case leaves _ReturnValue at the V53 enum's default value, which is returned
        ' without error.
        Select Case objEditFlag
            Case DataObjectSrcV41.Device.Common.CEnumDefine.EEditFlag.Registered
                _ReturnValue = DataObjectDestV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectSrcV41.Device.Common.CEnumDefine.EEditFlag.Appended
                _ReturnValue = DataObjectDestV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectSrcV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                _ReturnValue = DataObjectDestV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectSrcV41.Device.Common.CEnumDefine.EEditFlag.Modified
                _ReturnValue = DataObjectDestV53.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectSrcV41.Device.Common.CEnumDefine.EEditFlag.Registered
                _ReturnValue = DataObjectDestV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectSrcV41.Device.Common.CEnumDefine.EEditFlag.Registered
                _ReturnValue = DataObjectDestV53.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectSrcV41.Device.Common.CEnumDefine.EEditFlag.Registered
                _ReturnValue = DataObjectDestV53.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select

        Return _ReturnValue
    End Function
End Class
End Namespace
