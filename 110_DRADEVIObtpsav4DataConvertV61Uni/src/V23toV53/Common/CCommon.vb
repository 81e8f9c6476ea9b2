' Converter Common Class

Namespace V23toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps a V23 edit flag directly to the V53 flag of the same name, without the V30 stage
        ''' that the other V23-to-V53 converters use.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            ' VB runs only the first Case that matches, so a Registered input is always handled by
            ' the first branch. A value that matches no Case falls through to End Function and
            ' returns the enum's default zero value.
            Select Case objEditFlag
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
            End Select
        End Function

        ''' <summary>
        ''' Nothing compares equal to "" in VB, so both Nothing and empty text give False. Any other
        ''' text goes to CBool: "True" gives True, "0" gives False, and "abc" throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
