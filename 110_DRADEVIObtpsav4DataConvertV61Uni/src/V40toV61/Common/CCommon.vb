' Shared helpers for the V40-to-V61 converters. One maps the V40 edit flag enumeration onto the
' V61 one by member name, and the other turns V40 string flags into Booleans.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V40toV61.Common
    Public Class CCommon
        ''' <param name="objEditFlag">CEnumDefine.EEditFlag</param>
        ''' <returns>Returns Edit Status.</returns>
        ''' <remarks>変換用のメソッド(データを変換して、値を返す)</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V40.Device.Common.CEnumDefine.EEditFlag) As V61.Device.Common.CEnumDefine.EEditFlag
            ' Declare
            Dim EditFlag As V61.Device.Common.CEnumDefine.EEditFlag

            ' Convert
            Select Case objEditFlag
                ' Each listed V40 flag returns the V61 member of the same name. A value not listed
                ' falls out of the Select and returns the unassigned local, which is the V61
                ' enum's zero value.
                Case V40.Device.Common.CEnumDefine.EEditFlag.Appended : Return V61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V40.Device.Common.CEnumDefine.EEditFlag.Registered : Return V61.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V40.Device.Common.CEnumDefine.EEditFlag.Deleted : Return V61.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V40.Device.Common.CEnumDefine.EEditFlag.Modified : Return V61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V40.Device.Common.CEnumDefine.EEditFlag.Appended : Return V61.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V40.Device.Common.CEnumDefine.EEditFlag.Modified : Return V61.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V40.Device.Common.CEnumDefine.EEditFlag.Modified : Return V61.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

            Return EditFlag
        End Function

        ''' <summary>
        ''' For example, "True" and "1" give True, and "False" and "0" give False. An empty string
        ''' returns False without reaching CBool, and so does Nothing, because VB string equality
        ''' treats Nothing as "". Text that CBool cannot parse, such as "On", throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function
    End Class
End Namespace
