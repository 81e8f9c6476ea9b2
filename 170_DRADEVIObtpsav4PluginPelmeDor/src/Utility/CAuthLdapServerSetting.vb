' Builds the choice lists for the LDAP authentication settings screen and wraps the checks on a
' Parameter.CAuthDataSearch object. Each list function returns a new ArrayList of
' CComboBoxListItem objects, each given a fixed key string and a label looked up through
' CResource. IsEdited and IsError hand off to the object itself. Validator runs the shared
' Validater and turns its stored error state into a resource key.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Library.Combo

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library


Namespace Utility
    Public Class CAuthLdapServerSetting

        ' 認証方式のコンボボックスを作成する
        Public Shared Function GetAuthenticationMethodItemList(ByVal IsFipsMode As Boolean) As ArrayList
            Dim ComboList As New ArrayList

            ' When IsFipsMode is True the DigestMd5, Ntlmv1 and Ntlmv2 entries are left out, so
            ' only Simple and GssSpnego remain; otherwise five items come back in the order
            ' DigestMd5, Ntlmv1, Ntlmv2, Simple, GssSpnego.
            If IsFipsMode = False Then
                With ComboList
                    'DigestMd5
                    .Add(New CComboBoxListItem("DigestMd5", CResource.GetResource("AuthDataSearch_AuthenticationMethod_DigestMd5", "", "")))
                    'Ntlmv1
                    .Add(New CComboBoxListItem("Ntlmv1", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv1", "", "")))
                    'Ntlmv2
                    .Add(New CComboBoxListItem("Ntlmv2", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv2", "", "")))
                End With
            End If

            With ComboList
                'Simple
                .Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Simple", "", "")))
                'GssSpnego
                .Add(New CComboBoxListItem("GssSpnego", CResource.GetResource("AuthDataSearch_AuthenticationMethod_GssSpnego", "", "")))
            End With

            Return ComboList
        End Function

        ' ユーザー情報を同期するサーバーのコンボボックスを作成する
        Public Shared Function GetSynchronizedServerItemList() As ArrayList
            Dim ComboList As New ArrayList

            With ComboList
                ' The bounds are inclusive, giving 21 items, "0" through "20", whose key and label
                ' are the same text.
                For i As Integer = 0 To 20
                    .Add(New CComboBoxListItem(CStr(i), CStr(i)))
                Next
            End With

            Return ComboList
        End Function

        '更新があるか
        Public Shared Function IsEdited(ByVal objAuthDataSearch As Parameter.CAuthDataSearch) As Boolean
            Return objAuthDataSearch.IsEdited()
        End Function

        'エラーがあるか
        Public Shared Function IsError(ByVal objAuthDataSearch As Parameter.CAuthDataSearch) As Boolean
            Return objAuthDataSearch.IsError()
        End Function

        '入力チェック
        Public Shared Function Validator(ByVal objAuthDataSearch As Parameter.CAuthDataSearch, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            If Validater.Executes(objAuthDataSearch) = False Then
                ' ErrorStatus and ErrorFormatPatternValue are read from Validater after the failed
                ' Executes call, so they describe whatever Validater ran most recently and must be
                ' taken before any other validation.
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

    End Class
End Namespace
