Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define

Namespace Utility
    ''' <summary>
    ''' Class for 【User Authentication】 PrintEasy Authentication Server Setting Form
    ''' </summary>
    Public Class CPrintEasyAuthServerSetting

        ''' <summary>
        ''' Get comboListItem for 【User Authentication】 PrintEasy Authentication Server Setting Form
        ''' Authentication Method comboBox Control
        ''' </summary>
        ''' <param name="IsFipsMode">FipsMode</param>
        ''' <returns>ComboListItem</returns>
        Public Shared Function GetAuthenticationMethodItemList(ByVal IsFipsMode As Boolean) As ArrayList
            ' In FIPS mode only Simple and GssSpnego are offered. Outside it, DigestMd5, Ntlmv1
            ' and Ntlmv2 come first, giving five entries instead of two.
            Dim objList As New ArrayList()
            With objList
                'DigestMD5
                If Not IsFipsMode Then
                    ' The first argument is the item value and the second is the display text from
                    ' resources.
                    .Add(New CComboBoxListItem("DigestMd5", CResource.GetResource("AuthDataSearch_AuthenticationMethod_DigestMd5")))
                    'NTLMV1
                    .Add(New CComboBoxListItem("Ntlmv1", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv1")))
                    'NTLMV2
                    .Add(New CComboBoxListItem("Ntlmv2", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv2")))
                End If
                'Simple
                .Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Simple")))
                'GssSpnego
                .Add(New CComboBoxListItem("GssSpnego", CResource.GetResource("AuthDataSearch_AuthenticationMethod_GssSpnego")))
            End With
            Return objList
        End Function

        ''' <summary>
        ''' Get comboListItem for 【User Authentication】 PrintEasy Authentication Server Setting Form
        ''' Synchronized server comboBox Control
        ''' </summary>
        ''' <returns>ComboListItem</returns>
        Public Shared Function GetSynchronizedServerItemList() As ArrayList
            Dim objList As New ArrayList()
            Dim i As Integer
            With objList
                ' 0 To 20 is inclusive, giving 21 entries. Value and text are the same digits, for
                ' example "7" and "7".
                For i = 0 To 20
                    .Add(New CComboBoxListItem(CType(i, String), CType(i, String)))
                Next
            End With
            Return objList
        End Function

        ''' <summary>
        ''' Judge Edit or Not for 【User Authentication】 PrintEasy Authentication Server Setting Form
        ''' <param name="objPrintEasyAuth">PrintEasy Authentication Setting Data</param>
        ''' </summary>
        Public Shared Function IsEdited(ByVal objPrintEasyAuth As DataObjectV67.Device.UserAuth.Parameter.CPrintEasyAuthentication) As Boolean
            Return objPrintEasyAuth.IsEdited()
        End Function

        ''' <summary>
        ''' Judge Error or Not for 【User Authentication】 PrintEasy Authentication Server Setting Form
        ''' <param name="objPrintEasyAuth">PrintEasy Authentication Setting Data</param>
        ''' </summary>
        Public Shared Function IsError(ByVal objPrintEasyAuth As DataObjectV67.Device.UserAuth.Parameter.CPrintEasyAuthentication) As Boolean
            Return objPrintEasyAuth.IsError()
        End Function

        ''' <summary>
        ''' Validate Setting for 【User Authentication】 PrintEasy Authentication Server Setting Form
        ''' </summary>
        Public Shared Function Validator(ByVal objPrintEasyAuth As DataObjectV67.Device.UserAuth.Parameter.CPrintEasyAuthentication _
            , ByRef strErrorResource As String) As Boolean

            ' Cleared first so that a passing validation always returns an empty string.
            strErrorResource = ""

            ' The error status and format pattern are read straight after Executes and turned into
            ' one resource string.
            If Not Validater.Executes(objPrintEasyAuth) Then
                strErrorResource = CValidateError.ToResource( _
                        Validater.ErrorStatus _
                        , Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

    End Class

End Namespace
