' Checks the administrator name, internal telephone and address against their definitions,
' recording each failure through setErrorItem under its ADMIN key. The name also gets a
' byte-length limit. The result is False whenever the shared ErrorLists holds an entry after the
' checks.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports System.Text

Namespace Define.Valid.DevicePermanentSetting

    ''' <summary>
    ''' 装置設定のチェック呼出処理を定義したクラス
    ''' </summary>
    Public Class Admin
        Inherits Define.Valid.Check.CommonCheck

#Region " checkMethods "

        ''' <summary>
        '''     管理者情報チェック
        ''' </summary>
        ''' <param name="objCheckObject"></param>
        ''' <param name="objDefObject"></param>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As CAdmin, _
                                      ByVal objDefObject As Define.Objects.DevicePermanentSetting.CAdmin) As Boolean

            ' The shared error list is emptied first so earlier results do not carry over.
            ErrorLists.Clear()

            With objCheckObject
                ' Name
                If Not chkDefineItem(.Name, objDefObject.Name) Then
                    setErrorItem(Define.Constant.Fixed.ADMIN.Name)
                Else
                    ' The length check runs only after the definition check passes. In VB, a
                    ' Nothing name equals "", so it skips this check too.
                    If Not .Name = "" Then
                        Dim settingText As Byte() = System.Text.Encoding.UTF8.GetBytes(.Name)

                        ' The upper bound is the byte count minus one, so at most 30 UTF-8 bytes
                        ' pass. Ten three-byte characters make 30 bytes and pass; eleven make 33
                        ' and fail.
                        If settingText.GetUpperBound(0) >= 30 Then
                            '文字列が規定長を超える
                            ErrorStatus = ERR_STATUS.MaxLength
                            setErrorItem(Define.Constant.Fixed.ADMIN.Name)
                        End If
                    End If
                End If

                ' InternalTelephone
                If Not chkDefineItem(.InternalTelephone, objDefObject.InternalTelephone) Then
                    setErrorItem(Define.Constant.Fixed.ADMIN.InternalTelephone)
                End If

                ' Address
                If Not chkDefineItem(.Address, objDefObject.Address) Then
                    setErrorItem(Define.Constant.Fixed.ADMIN.Address)
                End If

            End With

            If ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class

End Namespace
