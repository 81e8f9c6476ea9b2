' Maps a V50 edit flag to the V512s edit flag of the same name, with one Select Case arm for each
' of seven members.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V50toV512s.Common

    ''' <summary>
    ''' CCommonのバージョン変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) _
                                                                 As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            ' Never assigned, so it holds the default value of the V512s enum type.
            Dim retFlag As DataObjectV512s.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' Any value not matched by the seven cases, such as an integer cast to the enum
            ' without a named member, falls through to here and yields the enum's default value
            ' rather than an error.
            Return retFlag
        End Function

    End Class

End Namespace
