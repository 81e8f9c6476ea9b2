' Maps the V55 edit-state flag to the V42 enumeration member of the same name.
Namespace V55toV42.Common
    Public Class CCommon
        ''' <summary>
        ''' Get Edit Flag V55 to V42
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            Dim objResult As v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag
            ' Each listed V55 value maps to the V42 member with the same name. A value that no
            ' Case matches leaves objResult at its default, which is the V42 member whose value is
            ' zero.
            Select Case objEditFlag
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    objResult = v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered

            End Select
            ' The result is chosen by member name rather than numeric value, so the two
            ' enumerations may number their members differently.
            Return objResult
        End Function

    End Class
End Namespace
