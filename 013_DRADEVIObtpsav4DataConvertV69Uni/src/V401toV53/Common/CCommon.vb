' Maps a V401 edit flag to the V53 edit flag of the same name.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V401toV53.Common

    Public Class CCommon

        ''' <summary>
        ''' Each Case compares the V401 value against a V53 member, so the match is made on the
        ''' underlying numeric value rather than on the name. Seven flags are listed, each returned
        ''' as its V53 member.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As V53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class

End Namespace
