' Validates the permanent administrator setting against its definition, clearing the shared
' VALIDATER.ErrorLists first and returning True only when no field was recorded as failing.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting
Imports CHK = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check.CommonCheck
Imports FIXED = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant.Fixed
Imports VALIDATER = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check.Validater

Namespace Define.Valid.DevicePermanentSetting
    Public Class Admin : Inherits CHK
        Public Overloads Shared Function Valids( _
            ByVal objCheckObject As DataObjectV34.Device.AdminSetting.Permanent.CAdmin, _
            ByVal objDefObject As Objects.DevicePermanentSetting.CAdmin _
            ) As Boolean
            VALIDATER.ErrorLists.Clear()
            With objCheckObject
                If Not chkDefineItem(.Name, objDefObject.Name) Then
                    setErrorItem(FIXED.ADMIN.Name)
                ' The byte-length check runs only when the definition check passed and the name is
                ' non-empty, so a name never gets both errors. In VB, Nothing <> "" is False, so a
                ' Nothing name never reaches GetBytes.
                ElseIf .Name <> "" Then
                    Dim stringByUtf8 As Byte() = System.Text.Encoding.UTF8.GetBytes(.Name)
                    ' GetUpperBound returns the byte count minus one, so names over 30 UTF-8 bytes
                    ' are rejected. Ten three-byte characters (30 bytes, bound 29) pass, and
                    ' eleven (33 bytes) fail.
                    If stringByUtf8.GetUpperBound(0) >= 30 Then     ' 30=最大長
                        VALIDATER.ErrorStatus = FIXED.ERR_STATUS.MaxLength
                        setErrorItem(FIXED.ADMIN.Name)
                    End If
                End If
                If Not chkDefineItem(.InternalTelephone, objDefObject.InternalTelephone) Then setErrorItem(FIXED.ADMIN.InternalTelephone)
                If Not chkDefineItem(.Address, objDefObject.Address) Then setErrorItem(FIXED.ADMIN.Address)
            End With
            If VALIDATER.ErrorLists.Count > 0 Then Return False
            Return True
        End Function
    End Class
End Namespace
