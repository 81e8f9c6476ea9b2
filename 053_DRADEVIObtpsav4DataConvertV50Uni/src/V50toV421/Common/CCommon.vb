' Translates an edit-state flag from the V50 data model to the V421 one by matching member names
' in a Select Case.
Namespace V50toV421.Common
    '-----------------------------------------------------------------------------------------
    ' Class Name : CCommon
    '-----------------------------------------------------------------------------------------
    Public Class CCommon
#Region " Public Functions "


        '------------------------------------------------------------------------------------------------------------------------
        '   Function Name       : GetEditFlag
        '   Function Parameters : objEditFlag - V50 edit flag.
        '   Return Value        : Edit Flag
        '   Discription         : Convert edit flag to V421.
        '------------------------------------------------------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            ' eFlag is never assigned, so it holds the default value of the V421 enum, and that is
            ' what gets returned for any V50 value not listed below.
            Dim eFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' Each of the seven listed V50 flags returns the identically named V421 flag, for
            ' example V50 Deleted gives V421 Deleted; the mapping goes by name, not by numeric
            ' value, so it holds even if the two enums number their members differently.
            Select Case objEditFlag
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a V50 value outside the seven cases, such as an integer cast to the
            ' enum that matches none of them.
            Return eFlag
        End Function

#End Region
    End Class
End Namespace
