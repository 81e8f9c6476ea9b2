' Maps the V67 edit-flag enumeration onto the V31 one, and the address converters call it for
' every entry they produce.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports v3_31 = DRADEVIO.bt.psa.v3.DataObjectV31
Namespace V67toV31.Common
Public Class CCommon
    '************************************************************************
    '機能：
    '  EditFlagを設定します。
    '*************************************************************************/
    '' V4.0.3 Add Start
    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag


        ' This is returned only for a source value that matches none of the cases below. It is
        ' never assigned, so it holds the V31 enum's default, the member whose underlying value is
        ' zero if one exists.
        Dim ef As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag

        ' Each of the seven listed V67 flags maps to the V31 member of the same name; for example
        ' V67 Deleted becomes V31 Deleted.
        Select Case objEditFlag
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            ' Any other value, such as a V67 member with no case here, falls through to the final
            ' return instead of raising an error.
            Case Else
                ' NOP
        End Select

        Return ef
    End Function
    ' V4.0.3 Add End
End Class
End Namespace
