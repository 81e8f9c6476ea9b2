' Translates a V422 edit-state enum value into the V421 enum member of the same name.
Imports KMv4 = DRADEVIO.bt.psa.v4

Namespace V422toV421.Common

    ''' <summary>
    ''' Contains a single shared mapping function and keeps no state.
    ''' </summary>
    Public Class CCommon

        '''<summary>
        '''GetEditFlag
        '''</summary>
        '''<param name="objEditFlag">DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag</param>
        '''<returns></returns>
        Public Shared Function GetEditFlag( _
            ByVal objEditFlag As KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) _
        As KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' Matching is by member name, not by numeric value, so the mapping holds even if the
            ' two enums number their members differently. A value outside the seven listed cases
            ' falls through the Select with no Return, and the function then returns the default
            ' value of the V421 enum type.
            Select Case objEditFlag
                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

    End Class

End Namespace
