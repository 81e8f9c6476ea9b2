' Translates a V52 edit-flag enum value into the V521 enum member of the same name, with one
' Select Case branch per member, so converted records keep their edit state.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V52toV521.Common
    Public Class CCommon

        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

            ' The seven members are matched by name, not by numeric value, so the conversion does
            ' not depend on the underlying numbers of either enum. An input that matches no case
            ' leaves objResult at the enum's default value of zero.
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    objResult = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

            End Select

            Return objResult

        End Function


    End Class
End Namespace
