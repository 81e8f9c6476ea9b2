' Validates an administrator's permanent setting against its definition, checking the name,
' internal telephone and address in turn and passing the constant of each failing item to
' setErrorItem; success depends only on the shared Validater.ErrorLists being empty afterwards.
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent

Namespace Define.Valid.DevicePermanentSetting
    Public Class Admin
        Inherits Check.CommonCheck

        ''' <summary>
        ''' バリデートを実行する。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <param name="objDefObject">定義内容</param>
        ''' <returns>バリデートOKの場合、true.バリデートNGの場合、false.</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valids _
                (ByVal objCheckObject As v4.DataObjectV41.Device.AdminSetting.Permanent.CAdmin, ByVal objDefObject As Define.Objects.DevicePermanentSetting.CAdmin) As Boolean

            ' The list is shared, so errors from an earlier call are discarded here and must be
            ' read before the next call.
            Validater.ErrorLists.Clear()

            With objCheckObject

                ''設定内容

                '管理者名
                If Not chkDefineItem(.Name, objDefObject.Name) Then
                    setErrorItem(Define.Constant.Fixed.ADMIN.Name)
                ' A name that fails the definition check, or an empty one, skips the length check.
                ElseIf .Name <> "" Then
                    Dim byteWkName As Byte() = System.Text.Encoding.UTF8.GetBytes(.Name)
                    ' The upper bound is the byte count minus one, so a name over 30 UTF-8 bytes
                    ' fails: 30 ASCII characters pass, while 11 three-byte kana (33 bytes) fail.
                    If byteWkName.GetUpperBound(0) >= 30 Then   'リモート設定では30バイト制限(ユーザID)
                        Validater.ErrorStatus = Define.Constant.Fixed.ERR_STATUS.MaxLength
                        setErrorItem(Define.Constant.Fixed.ADMIN.Name)
                    End If
                End If

                '電話番号
                If Not chkDefineItem(.InternalTelephone, objDefObject.InternalTelephone) Then
                    setErrorItem(Define.Constant.Fixed.ADMIN.InternalTelephone)
                End If

                'メールアドレス
                If Not chkDefineItem(.Address, objDefObject.Address) Then
                    setErrorItem(Define.Constant.Fixed.ADMIN.Address)
                End If
            End With

            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function


    End Class

End Namespace
