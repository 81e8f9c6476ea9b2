' Maps a V401 edit flag to the V72 member of the same name.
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
        Dim ret As O72.Device.Common.CEnumDefine.EEditFlag
        ' Each listed case returns at once, so a matched flag never reaches the final return. The
        ' mapping goes by member name, not numeric value, so the two enums may number their
        ' members differently.
        Select Case objEditFlag
            Case O401.Device.Common.CEnumDefine.EEditFlag.Modified
                Return O72.Device.Common.CEnumDefine.EEditFlag.Modified
            Case O401.Device.Common.CEnumDefine.EEditFlag.Appended
                Return O72.Device.Common.CEnumDefine.EEditFlag.Appended
            Case O401.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return O72.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case O401.Device.Common.CEnumDefine.EEditFlag.Registered
                Return O72.Device.Common.CEnumDefine.EEditFlag.Registered
            Case O401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return O72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case O401.Device.Common.CEnumDefine.EEditFlag.OnError
                Return O72.Device.Common.CEnumDefine.EEditFlag.OnError
            Case O401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return O72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' Reached only for a V401 value with no case above. ret was never assigned, so the enum's
        ' default value, zero, is returned.
        Return ret
    End Function
End Class

End Namespace
