' Static helpers for two settings screens: the scan prefix/suffix list and the print-easy
' authentication server settings. Each class passes edited and error queries straight to the
' settings object it is given. Each class runs the shared Validater and turns a failure into an
' error resource key. They also build UI data: list-view column definitions, and combo-box item
' lists whose display text comes from CResource. The Validator functions rely on Validater keeping
' its error status after a failing call, so that status must be read before Validater runs again.
Imports System
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

Namespace Utility
''' <summary>
''' Subitem indexes used as column indexes in CreateListColumns, so the subitems of each row must
''' follow this order: status, number, prefix, suffix.
''' </summary>
Public Class CPrefixSuffix
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_PREFIX As Integer = 2
    Public Const SUBITEM_SUFFIX As Integer = 3

    ''' <summary>
    ''' Returns True and leaves strErrorResource cleared when validation passes. On failure it
    ''' converts the error status and format pattern value from Validater into a resource key, so
    ''' callers should read the key only after a False result.
    ''' </summary>
    Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean

        strErrorResource = ""
        If Validater.Execute(objScan) = False Then
            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            Return False
        End If

        Return True

    End Function

    Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As CPrefixSettingCollection) As Boolean

        Return objPrefixSettingCollection.IsEdited

    End Function

    Public Shared Function IsPrefixError(ByVal objPrefixSettingCollection As CPrefixSettingCollection) As Boolean

        Return objPrefixSettingCollection.IsError

    End Function

    Public Shared Function IsSuffixEdited(ByVal objSuffixSettingCollection As CSuffixSettingCollection) As Boolean

        Return objSuffixSettingCollection.IsEdited

    End Function

    Public Shared Function IsSuffixError(ByVal objSuffixSettingCollection As CSuffixSettingCollection) As Boolean

        Return objSuffixSettingCollection.IsError

    End Function

    ''' <summary>
    ''' Builds a new collection on every call, so headers reflect the resource text in effect at
    ''' that moment. Columns are added in SUBITEM order with widths 65, 40, 100 and 100.
    ''' </summary>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

        Dim objColumnCollection As New MainControl.CListView.CListColumnCollection

        With objColumnCollection

            .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_PREFIX, CResource.GetResource("ListColumn_Prefix"), 100, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_SUFFIX, CResource.GetResource("ListColumn_Suffix"), 100, HorizontalAlignment.Left, True))

        End With

        Return objColumnCollection

    End Function

    ''' <summary>
    ''' ListView.Clear removes both items and columns, so call this before filling rows. Columns are
    ''' then re-added in the order of the collection.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)

        With lstView

            .Clear()

            Dim objListColumn As MainControl.CListView.CListColumn

            For Each objListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next objListColumn

        End With

    End Sub

End Class

Public Class CPrintEasyAuthServerSetting

    Public Shared Function GetAuthenticationMethodItemList(ByVal IsFipsMode As Boolean) As ArrayList
        Dim list As New ArrayList
        With list
            ' FIPS mode leaves out DigestMd5, Ntlmv1 and Ntlmv2. The list then has two entries,
            ' Simple and GssSpnego, instead of five.
            If IsFipsMode = False Then
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("DigestMd5", _
                                       CResource.GetResource("AuthDataSearch_AuthenticationMethod_DigestMd5")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ntlmv1", _
                                       CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv1")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Ntlmv2", _
                                        CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv2")))
            End If
            .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("Simple", _
                                        CResource.GetResource("AuthDataSearch_AuthenticationMethod_Simple")))
            .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("GssSpnego", _
                                        CResource.GetResource("AuthDataSearch_AuthenticationMethod_GssSpnego")))
        End With
        Return list
    End Function

    Public Shared Function GetSynchronizedServerItemList() As ArrayList
        Dim list As New ArrayList
        With list
            ' The bounds are inclusive, giving 21 entries "0" through "20", each with identical
            ' strings in both arguments.
            For nIndex As Integer = 0 To 20
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(CStr(nIndex), _
                                                         CStr(nIndex)))
            Next
        End With
        Return list
    End Function

    Public Shared Function IsEdited(ByVal objPrintEasyAuth As CPrintEasyAuthentication) As Boolean

        Return objPrintEasyAuth.IsEdited

    End Function

    Public Shared Function IsError(ByVal objPrintEasyAuth As CPrintEasyAuthentication) As Boolean

        Return objPrintEasyAuth.IsError

    End Function
    
    ''' <summary>
    ''' Follows the same pattern as CPrefixSuffix.Validator but calls Validater.Executes with the
    ''' authentication object. Read strErrorResource only after a False result.
    ''' </summary>
    Public Shared Function Validator(ByVal objPrintEasyAuth As CPrintEasyAuthentication, ByRef strErrorResource As String) As Boolean

        strErrorResource = ""
        If Validater.Executes(objPrintEasyAuth) = False Then
            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            Return False
        End If

        Return True

    End Function

End Class
End Namespace
