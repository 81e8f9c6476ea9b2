Namespace V23toV322.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2. _
        DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt. _
      psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        Dim enumEditFlag As DRADEVIO.bt. _
      psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag


        ' Values are matched by enum member name, so renumbering either enum does not break the
        ' mapping. A value with no Case here leaves enumEditFlag at its default of zero.
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NONE
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NONE
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.ADD
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.ADD
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETE
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DELETE
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.UPDATE
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.UPDATE
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.EXPORT
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.EXPORT
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.IMPORT
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.IMPORT
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.DELETE_IMPORT
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.DELETE_IMPORT

        End Select

        Return enumEditFlag
    End Function

    ''' <summary>
    ''' Empty or Nothing gives False, since VB's = treats Nothing as an empty string. Otherwise
    ''' CBool applies: "True" or "false" in any case, "0" gives False, "5" gives True, and other
    ''' text throws InvalidCastException.
    ''' </summary>
    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = String.Empty Then
            Return False
        End If
        Return CBool(strParam)
    End Function

End Class
End Namespace
