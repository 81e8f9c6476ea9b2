' Maps V53 edit-flag values to the V30 edit-flag enum for the V53-to-V30 converters. Each of the
' seven listed V53 flags is returned as the V30 member with the same name. The CTrack and CUser
' converters call this for every item they convert.
Imports D53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports D30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports D40Setting = DRADEVIO.bt.psa.v3.DataObjectV40.DpSetting
Namespace V53toV30.Common
    Public Class CCommon

        ''' <summary>
        ''' A value not matched by any Case leaves the Select with no Return, so the function yields
        ''' the V30 enum's default value, the member whose underlying value is 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As D53.Common.CEnumDefine.EEditFlag) As D30.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case D53.Common.CEnumDefine.EEditFlag.Modified
                    Return D30.Common.CEnumDefine.EEditFlag.Modified
                Case D53.Common.CEnumDefine.EEditFlag.Appended
                    Return D30.Common.CEnumDefine.EEditFlag.Appended
                Case D53.Common.CEnumDefine.EEditFlag.Deleted
                    Return D30.Common.CEnumDefine.EEditFlag.Deleted
                Case D53.Common.CEnumDefine.EEditFlag.Registered
                    Return D30.Common.CEnumDefine.EEditFlag.Registered
                Case D53.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return D30.Common.CEnumDefine.EEditFlag.NotRegistered
                Case D53.Common.CEnumDefine.EEditFlag.OnError
                    Return D30.Common.CEnumDefine.EEditFlag.OnError
                Case D53.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return D30.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


    End Class
End Namespace
