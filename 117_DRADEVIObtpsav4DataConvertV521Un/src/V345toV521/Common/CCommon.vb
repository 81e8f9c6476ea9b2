' Maps a V345 edit-flag value to the V521 edit-flag member of the same name, so converters can
' carry per-record edit state across the two versions.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports Ev521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V345toV521.Common
    Public Class CCommon
        ''' <summary>
        ''' Matching by member name instead of casting lets the two enums differ in numeric values,
        ''' and Option Strict forbids an implicit conversion between them anyway. A value outside
        ''' these seven cases reaches End Select without a Return, so the function yields the V521
        ''' enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As Ev521.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return Ev521.CEnumDefine.EEditFlag.Modified
                Case CEnumDefine.EEditFlag.Appended
                    Return Ev521.CEnumDefine.EEditFlag.Appended
                Case CEnumDefine.EEditFlag.Deleted
                    Return Ev521.CEnumDefine.EEditFlag.Deleted
                Case CEnumDefine.EEditFlag.Registered
                    Return Ev521.CEnumDefine.EEditFlag.Registered
                Case CEnumDefine.EEditFlag.NotRegistered
                    Return Ev521.CEnumDefine.EEditFlag.NotRegistered
                Case CEnumDefine.EEditFlag.OnError
                    Return Ev521.CEnumDefine.EEditFlag.OnError
                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return Ev521.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
