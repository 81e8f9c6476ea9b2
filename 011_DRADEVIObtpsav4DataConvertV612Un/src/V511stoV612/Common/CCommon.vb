' Maps a V511s edit flag to the V612 flag of the same name, with one Select case per flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine
Imports ConvertEditFlag = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V511stoV612.Common
    Public Class CCommon
        ''' <summary>
        ''' Each source flag needs a like-named target flag here. A flag with no case does not raise
        ''' an error; it quietly becomes zero, as described below.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag) As ConvertEditFlag.CEnumDefine.EEditFlag
            ' A value matching none of the seven cases leaves the Select without a Return, so the
            ' function yields the default value, zero, of the V612 enum.
            Select Case objEditFlag
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Modified
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Appended
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.Registered
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.OnError
                Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return ConvertEditFlag.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
