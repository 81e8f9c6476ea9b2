' Maps the V421 edit-flag enumeration onto the V30 one, member by member by name. The result
' therefore does not depend on the two enums sharing numeric values.
Option Strict On

Imports DRADEVIO.bt.psa.v3

Namespace V421toV30.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven members are mapped. Any other value falls out of the Select, and the function
        ''' returns the V30 enum's default value, 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV30.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
