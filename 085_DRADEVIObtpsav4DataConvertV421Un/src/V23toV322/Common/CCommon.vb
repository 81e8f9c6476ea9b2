' Holds helpers shared by the V23-to-V322 converters: one maps the edit-state enum between
' versions and one turns a string into a Boolean.
Namespace V23toV322.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v2. _
        DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt. _
      psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag

        Dim enumEditFlag As DRADEVIO.bt. _
      psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag


        ' Each V23 edit flag maps to the V322 member of the same name. A value that matches no
        ' case leaves enumEditFlag at its default, which is the enum's zero value.
        Select Case objEditFlag
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                enumEditFlag = v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return enumEditFlag
    End Function

    Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB, Nothing also compares equal to String.Empty, so both a null and an empty string
        ' give False without reaching CBool.
        If strParam = String.Empty Then
            Return False
        End If
        ' CBool accepts "True"/"False" and numeric text: for example, "0" gives False and "5"
        ' gives True. Any other text throws InvalidCastException.
        Return CBool(strParam)
    End Function

End Class
End Namespace
