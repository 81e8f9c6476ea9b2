Option Explicit On
Option Strict On

Imports O401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports O72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V401toV72.Common

''' <summary>
''' DataConvert for common function or enum.
''' </summary>
''' <remarks>
''' </remarks>
Public Class CCommon

    ''' <summary>
    ''' Get Edit flag.
    ''' </summary>
    ''' <param name="objEditFlag">The edit source.</param>
    ''' <returns>Edit dest.</returns>
    ''' <remarks>
    ''' None.
    ''' </remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As O401.Device.Common.CEnumDefine.EEditFlag) _
                                        As O72.Device.Common.CEnumDefine.EEditFlag
        ' A source value not matched below leaves ret at the enum's default value and raises no
        ' error, so each new V401 member needs its own Case.
        Dim ret As O72.Device.Common.CEnumDefine.EEditFlag
        ' Members are matched by name, so the two enums may number them differently.
        Select Case objEditFlag
            Case O401.Device.Common.CEnumDefine.EEditFlag.ADJUST
                ret = O72.Device.Common.CEnumDefine.EEditFlag.ADJUST
            Case O401.Device.Common.CEnumDefine.EEditFlag.BLOCK
                ret = O72.Device.Common.CEnumDefine.EEditFlag.BLOCK
            Case O401.Device.Common.CEnumDefine.EEditFlag.EDIT
                ret = O72.Device.Common.CEnumDefine.EEditFlag.EDIT
            Case O401.Device.Common.CEnumDefine.EEditFlag.INHIBIT
                ret = O72.Device.Common.CEnumDefine.EEditFlag.INHIBIT
            Case O401.Device.Common.CEnumDefine.EEditFlag.NOTSET
                ret = O72.Device.Common.CEnumDefine.EEditFlag.NOTSET
            Case O401.Device.Common.CEnumDefine.EEditFlag.PASSWORD
                ret = O72.Device.Common.CEnumDefine.EEditFlag.PASSWORD
            Case O401.Device.Common.CEnumDefine.EEditFlag.USE
                ret = O72.Device.Common.CEnumDefine.EEditFlag.USE
        End Select
        Return ret
    End Function
End Class

End Namespace
