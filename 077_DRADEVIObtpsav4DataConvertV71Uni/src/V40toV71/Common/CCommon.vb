Namespace V40toV71.Common
Public Class CCommon
    ''' <summary>
    ''' Maps each V40 edit state to the V71 member of the same name. A value outside the listed
    ''' cases leaves enmEditFlag unset, so the V71 enum's zero value is returned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV40.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
        Dim enmEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
        Select Case (objEditFlag)
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.None
                enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Add
                enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Delete
                enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modify
                enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modify
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.SimpleModify
                enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.SimpleModify
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Clear
                enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Clear
            Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.AllClear
                enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.AllClear
        End Select
        Return enmEditFlag
    End Function
    ''' <summary>
    ''' Nothing and "" both give False, because VB's = treats Nothing as "". Other text goes through
    ''' CBool, and text it cannot read as a Boolean throws InvalidCastException.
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
