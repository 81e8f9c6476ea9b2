Namespace V30toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V30 edit flag to the V53 flag of the same name. A value outside these cases
        ''' falls through and returns the enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.eAdded
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eAdded
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.eDeleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eDeleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.eEdited
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eEdited
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.eExists
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eExists
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.eAddOrEdit
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eAddOrEdit
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.eUnknown
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eUnknown
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.eReset
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eReset
            End Select
        End Function

        ''' <summary>
        ''' An empty string or Nothing gives False. Any other text goes through the VB
        ''' string-to-Boolean conversion: "True" or "False" in any case, or numeric text ("0" is
        ''' False). Anything else throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(strParam As String) As Boolean
            If (strParam = "") Then Return False
            Return CType(strParam, Boolean)
        End Function
    End Class
End Namespace
