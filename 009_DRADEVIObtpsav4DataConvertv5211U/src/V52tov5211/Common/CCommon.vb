' Translates the edit-state flag of the V52 data model into the V5211 enumeration by matching
' member names. Converted items that carry an edit flag, such as track records, use it.
Namespace V52tov5211.Common
    Public Class CCommon
        '******************************************************************************
        '   [METHOD NAME]   GetEditFlag
        '   [DESCRIPTION]   共通メソッド
        '******************************************************************************
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag

            ' The variable is declared without a value, so any source value not listed below
            ' returns the zero value of the V5211 enumeration instead of raising an error.
            Dim EditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag
            ' Cases match by member name, not by numeric value, so the mapping holds even if the
            ' two enumerations number their members differently.
            Select Case objEditFlag
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnError
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    EditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return EditFlag
        End Function

    End Class

End Namespace
