' Checks the device administrator settings against a CAdmin definition: Name, InternalTelephone
' and Address each go through chkDefineItem, and Name also has a UTF-8 byte limit. ErrorLists is
' cleared on entry, and any entries left afterwards make Valids return False.
Imports System.Text

Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting

    Public Class Admin
        Inherits CommonCheck

#Region "モニタ デバイス情報 項目定義チェックメソッド"

        Public Shared Function Valids(ByVal objCheckObject As DataObjectV345.Device.AdminSetting.Permanent.CAdmin, ByVal objDefObject As CAdmin) As Boolean
            Validater.ErrorLists.Clear()

            Dim strEncode() As Byte

            With objCheckObject
                ' Name
                If Not chkDefineItem(.Name, objDefObject.Name) Then
                    setErrorItem(Fixed.ADMIN.Name)
                ' The length check runs only after the definition check passes and the name is
                ' non-empty; a Nothing name equals "" in Visual Basic, so GetBytes never receives
                ' Nothing.
                ElseIf .Name <> "" Then
                    strEncode = Encoding.UTF8.GetBytes(.Name)
                    ' An upper bound of 30 means 31 bytes, so the limit is 30 UTF-8 bytes: ten
                    ' 3-byte kana (30 bytes, bound 29) pass, while 31 ASCII letters fail with
                    ' MaxLength.
                    If strEncode.GetUpperBound(0) >= 30 Then
                        Validater.ErrorStatus = ERR_STATUS.MaxLength
                        setErrorItem(Fixed.ADMIN.Name)
                    End If
                End If

                ' InternalTelephone
                If Not chkDefineItem(.InternalTelephone, objDefObject.InternalTelephone) Then
                    setErrorItem(Fixed.ADMIN.InternalTelephone)
                End If
                ' Address
                If Not chkDefineItem(.Address, objDefObject.Address) Then
                    setErrorItem(Fixed.ADMIN.Address)
                End If
            End With

            If Validater.ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function

#End Region

    End Class
End Namespace
