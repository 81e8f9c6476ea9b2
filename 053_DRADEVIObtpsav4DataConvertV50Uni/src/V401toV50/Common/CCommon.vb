' Maps V401 enum values onto the V50 enums of the same name, with one Select Case per enum type.
Namespace V401toV50.Common
    '*********************************************
    '*   Convert V401 Object to Convert V50 Object 
    '*********************************************
    Public Class CCommon

#Region "CONVERT ENUM FROM V401 TO V50"
        ''' <summary>
        ''' Get Edit Flag
        ''' </summary>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Starts at the V50 enum's default value. That value is returned when objEditFlag
            ' matches none of the seven cases below.
            Dim eEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
            ' Each case maps by member name rather than by underlying number, so the two enums
            ' need not number their members alike.
            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return eEditFlag

        End Function

#End Region

    End Class

End Namespace
