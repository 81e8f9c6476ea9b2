Option Explicit On
Option Strict On

Namespace V52toV67.Common
''' <summary>
''' Helpers shared by the V52 to V67 conversions.
''' </summary>
Public Class CCommon
    ''' <summary>
    ''' Maps each V52 edit flag to the V67 flag of the same name. A value not listed falls through,
    ''' and the function then returns the V67 enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV67.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

End Class
End Namespace
