' Shared helpers for the V31 to V32 converters. GetEditFlag translates edit flags between the two
' enum types by name, and ChengeBoolean turns a text flag into a Boolean.
Namespace V31toV32.Common
    Public Class CCommon

#Region " GetEditFlag "

        ''' <summary>
        ''' Maps each V31 edit flag to the V32 flag of the same name. Any value outside these seven
        ''' cases returns the enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV31.Device.Common.CEnumDefine.EEditFlag) As DataObjectV32.Device.Common.CEnumDefine.EEditFlag

            ' Each V31 flag is matched by name rather than cast, so the mapping holds even if the
            ' two enums number their members differently.
            Dim mEditFlag As DataObjectV32.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    mEditFlag = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                    mEditFlag = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    mEditFlag = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                    mEditFlag = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                    mEditFlag = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                    mEditFlag = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    mEditFlag = DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return mEditFlag
        End Function

#End Region

#Region " Change  "
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim mText As Boolean
            ' Nothing also compares equal to "" in Visual Basic, so both give False. Other text
            ' goes through CBool: "True" gives True, while "abc" throws InvalidCastException.
            If strParam = "" Then
                mText = False
            Else
                mText = CBool(strParam)
            End If

            Return mText
        End Function

#End Region
    End Class
End Namespace
