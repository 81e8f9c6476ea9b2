' Holds helpers shared by the v3.2 to v4.1 converters. One maps an edit flag to the v4.1 flag of
' the same name, and the other turns a string into a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Namespace V32toV41.Common
    Public Class CCommon

        ''' <summary>
        ''' Each listed v3.2 flag returns the v4.1 flag with the same name. A value matching no case
        ''' leaves the Select and returns nEditFlag, which is unassigned on that path and so holds
        ''' the enum's default zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As Device.Common.CEnumDefine.EEditFlag
            Dim nEditFlag As Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.Appended
                    nEditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
            Return nEditFlag
        End Function

        ''' <summary>
        ''' In Visual Basic, comparing with "" is also true for a Nothing string, so both map to
        ''' False. Other text goes through the implicit String to Boolean conversion: "true" or
        ''' "False" in any case parse directly, numeric text gives False only for zero ("0" is
        ''' False, "1" is True), and other text raises InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            Dim bParam As Boolean
            If strParam = "" Then
                bParam = False
            Else
                bParam = strParam
            End If
            Return bParam
        End Function
    End Class
End Namespace
