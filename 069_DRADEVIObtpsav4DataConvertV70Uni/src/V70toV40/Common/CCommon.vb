Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace V70toV40.Common
    ''' <summary>
    ''' Maps edit flags between the two formats.
    ''' </summary>
    Public Class CCommon
        ''' <summary>
        ''' Each V70 flag maps to the V40 flag of the same name. A value not listed leaves
        ''' outputEditFlag at the enum's zero value, because the variable has no initializer.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Dim outputEditFlag As CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return outputEditFlag
        End Function
    End Class
End Namespace
