' Builds the choice lists for an authentication data search settings screen and wraps the edit,
' error and validation checks for a CAuthDataSearch object. Each list is a new ArrayList of
' CComboBoxListItem entries, each pairing a fixed key string with display text looked up through
' CResource. Validator runs the shared Validater on the object and, on failure, turns Validater's
' error status and format pattern value into a resource string for the caller.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define

Namespace Utility

    Public Class CAuthLdapServerSetting

        ''' <summary>
        ''' With IsFipsMode True only the Simple and GssSpnego entries are added (two items);
        ''' otherwise five are returned, with DigestMd5, Ntlmv1 and Ntlmv2 placed ahead of them.
        ''' </summary>
        Public Shared Function GetAuthenticationMethodItemList(IsFipsMode As Boolean) As ArrayList

            Dim items As New ArrayList()
            With items
                If IsFipsMode = False Then
                    .Add(New CComboBoxListItem("DigestMd5", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("AuthDataSearch_AuthenticationMethod_DigestMd5")))
                    .Add(New CComboBoxListItem("Ntlmv1", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv1")))
                    .Add(New CComboBoxListItem("Ntlmv2", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv2")))
                End If
                .Add(New CComboBoxListItem("Simple", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("AuthDataSearch_AuthenticationMethod_Simple")))
                .Add(New CComboBoxListItem("GssSpnego", Plugin.IT5Ph33Plugin.Library.CResource.GetResource("AuthDataSearch_AuthenticationMethod_GssSpnego")))
            End With

            Return items

        End Function

        Public Shared Function GetSynchronizedServerItemList() As ArrayList

            Dim items As New ArrayList()
            With items
                ' The bounds are inclusive, so this yields 21 items whose key and text are both
                ' the number as a string, "0" through "20".
                For intCnt As Integer = 0 To 20
                    .Add(New CComboBoxListItem(CStr(intCnt), CStr(intCnt)))
                Next
            End With

            Return items

        End Function

        ''' <summary>
        ''' Both checks delegate to the data object's own flags; passing Nothing raises a
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function IsEdited(objAuthDataSearch As CAuthDataSearch) As Boolean
            Return objAuthDataSearch.IsEdited()
        End Function
        Public Shared Function IsError(objAuthDataSearch As CAuthDataSearch) As Boolean
            Return objAuthDataSearch.IsError()
        End Function

        ''' <summary>
        ''' strErrorResource is cleared first so callers get an empty string on success; on failure,
        ''' Validater's ErrorStatus and ErrorFormatPatternValue are read right after Executes, so
        ''' nothing else may run Validater in between.
        ''' </summary>
        Public Shared Function Validator(objAuthDataSearch As CAuthDataSearch, ByRef strErrorResource As String) As Boolean

            strErrorResource = ""

            If Not Validater.Executes(objAuthDataSearch) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True

        End Function

    End Class

End Namespace
