' Maps a V515s edit flag to the V70 edit flag of the same name, member by member.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4

Namespace V515stoV70.Common

    Public Class CCommon

        ''' <summary>
        ''' Example: Appended in gives Appended out. The mapping goes by member name, not numeric
        ''' value, so the two enums need not number their members alike.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV515s.Device.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag

            Dim _DataObjectV300EditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed members returns its V70 twin directly. A value that matches
            ' none of them falls through to the never-assigned local, so the result is the V70
            ' enum's default value 0.
            Select Case objEditFlag
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            GetEditFlag = _DataObjectV300EditFlag

        End Function


    End Class

End Namespace
