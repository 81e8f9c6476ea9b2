Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V42toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps the edit flag member by member, by name, so the two enums need not share numeric
        ''' values. A source value with no case here returns the default value of the target enum,
        ''' so a new member needs its own case.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Non
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Non
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Change
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Change
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Init
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Init
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.NonSend
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NonSend
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.AllMerge
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.AllMerge
            End Select
        End Function

    End Class
End Namespace
