' Maps edit-state flags from the V421 enum to the V40 enum with the same member names.
Option Explicit On

Namespace V421toV40.Common
    Public Class CCommon
        ''' <summary>
        ''' The constructor does nothing, and GetEditFlag is Shared, so no instance is needed to use
        ''' it.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each of the seven listed V421 members maps to the V40 member of the same name, for
        ''' example Deleted to Deleted. Any other value matches no Case, so ReVal stays at Nothing,
        ''' which for an enum is its default zero value.
        ''' </summary>
        Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV40.Device.Common.CEnumDefine.EEditFlag
            Dim ReVal As DataObjectV40.Device.Common.CEnumDefine.EEditFlag = Nothing
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    ReVal = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return ReVal

        End Function

    End Class
End Namespace
