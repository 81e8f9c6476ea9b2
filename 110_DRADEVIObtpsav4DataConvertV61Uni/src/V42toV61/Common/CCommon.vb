' Maps a V42 edit flag to the V61 edit flag of the same name.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports DataConvertV61 = DRADEVIO.bt.psa.v4.DataConvertV61
Namespace V42toV61.Common
Public Class CCommon
    ''' <summary>
    ''' Registered, Appended, Deleted and Modified each map to their same-named V61 value. Any other
    ''' input lets the function end without Return, which in VB yields the default value (zero) of
    ''' the V61 enum.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) _
    As DataObjectV61.Device.Common.CEnumDefine.EEditFlag
        ' Select Case takes the first matching Case; for example, V42 Deleted reaches the third
        ' Case and returns V61 Deleted.
        Select Case objEditFlag
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select
    End Function

End Class
End Namespace
