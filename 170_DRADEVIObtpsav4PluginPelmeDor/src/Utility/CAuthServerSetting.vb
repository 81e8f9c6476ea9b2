' Shared helpers for an authentication-server settings screen. They report whether a server
' setting has been edited or has errors, build and apply the four list-view columns, supply the
' LDAP authentication method choices, and validate server entries. AllValidator walks the server
' list and calls Validator for each entered item. Validator runs the shared Validater field checks
' first and only then IsDuplicate, so duplicates are looked for only in entries whose fields
' already pass. A failure yields a resource key for the message and sets which field of Validater
' is in error.
Imports DRADEVIO.BT.PSA.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.BT.PSA.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.BT.PSA.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.BT.PSA.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.BT.PSA.v2.Library
Imports DRADEVIO.BT.PSA.v2.Library.Combo

Namespace Utility
    ''' <summary>
    ''' Authentication server setting utility class.
    ''' </summary>
    Public Class CAuthServerSetting
        ''' <summary>
        ''' Sub-Item index of the edit mode.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0

        ''' <summary>
        ''' Sub-Item index of the number.
        ''' </summary>
        Public Const SUBITEM_NUMBER As Integer = 1

        ''' <summary>
        ''' Sub-Item index of the name.
        ''' </summary>
        Public Const SUBITEM_NAME As Integer = 2
        ''' <summary>
        ''' Sub-Item index of the Server Type Informaiton.
        ''' </summary>
        Public Const SUBITEM_SERVER_TYPE As Integer = 3

        Public Shared Function IsEdited( _
            ByVal objServerSetting As DataObjectV62.Device.UserAuth.Parameter.CServerSetting) _
        As Boolean
            ' True as soon as either the server info list reports an edit or the default server
            ' was changed; the list is asked first, and False only when neither holds.
            With objServerSetting
                If .AuthenticationServerInfoList.IsEdited() Then Return True

                If .DefaultServerModifyFlag Then Return True

            End With
            Return False

        End Function

        ''' <summary>
        ''' Check error.
        ''' </summary>
        ''' <param name="objServerSetting">Server Setting.</param>
        ''' <returns>Error status.</returns>
        Public Shared Function IsError( _
           ByVal objServerSetting As DataObjectV62.Device.UserAuth.Parameter.CServerSetting) _
        As Boolean
            ' Only the server info list decides errors here; DefaultServerModifyFlag, which counts
            ' for IsEdited, plays no part.
            With objServerSetting
                ''===== Authentication Infomation
                If .AuthenticationServerInfoList.IsError() Then Return True

                Return False
            End With

        End Function

        ''' <summary>
        ''' Create subitems information.
        ''' </summary>
        ''' <returns>List of subitems.</returns>
        Public Shared Function CreateListColumns() _
        As MainControl.CListView.CListColumnCollection

            ' Each column is built with its SUBITEM constant as index, and they are added in index
            ' order 0 to 3, so position in the collection matches the subitem index.
            Dim objResult As New MainControl.CListView.CListColumnCollection

            With objResult
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_EDIT_MODE, _
                    CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))

                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_NUMBER, _
                    CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))

                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_NAME, _
                    CResource.GetResource("ListColumn_DomainName", "", ""), 100, HorizontalAlignment.Left, True))

                ' Unlike the pixel widths of the first three columns, the server type column
                ' passes -2 as its width.
                .Add(New MainControl.CListView.CListColumn( _
                    SUBITEM_SERVER_TYPE, _
                    CResource.GetResource("ListColumn_ServerType", "", "") _
                    , -2, HorizontalAlignment.Left, True _
                    ))

            End With

            Return objResult

        End Function

        ''' <summary>
        ''' Reset the columns of the List View.
        ''' </summary>
        ''' <param name="objListColumnCollection">List of colums.</param>
        ''' <param name="lstView">The List View that reset.</param>
        Public Shared Sub ResetListColumns( _
            ByVal objListColumnCollection As _
                DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl.CListView.CListColumnCollection _
          , ByVal lstView As ListView _
        )

            Dim objListColumn As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl.CListView.CListColumn

            With lstView
                ' ListView.Clear removes all items as well as all columns, so any caller must
                ' refill the rows after the columns are rebuilt.
                .Clear()

                For Each objListColumn In objListColumnCollection
                    With objListColumn
                        ' Each column adds itself to the view's column collection, so the
                        ' on-screen order follows the order of the collection passed in.
                        .AddColumn(lstView.Columns)

                    End With

                Next objListColumn

            End With

        End Sub

        ''' <summary>
        ''' Get List Registered LDAP Server
        ''' </summary>
        Public Shared Function GetLdapAuthenticationItemList(ByVal IsFipsMode As Boolean) As ArrayList
            ' Holds CComboBoxListItem entries whose values are "Simple" and "Sasl", with display
            ' text taken from resources.
            Dim strResult As New ArrayList

            With strResult
                'Add Entry to list
                .Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthenticationMethod_Simple", "", "")))
                ' In FIPS mode only "Simple" is offered; otherwise the list has two items,
                ' "Simple" then "Sasl".
                If (IsFipsMode = False) Then
                    .Add(New CComboBoxListItem("Sasl", CResource.GetResource("AuthenticationMethod_Sasl", "", "")))
                End If
                Return strResult
            End With


        End Function
        ''' <summary>
        ''' Authentication Server validator.
        ''' </summary>
        ''' <param name="objAuthenticationServerInfo">Authentication server information.</param>
        ''' <param name="intListIndex">The index of list.</param>
        ''' <returns>True is valid., False if invalid.</returns>
        Public Shared Function Validator( _
            ByVal objAuthenticationServerInfo As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo _
          , ByVal intListIndex As Integer _
          , ByVal objAuthenticationServerInfoList As _
                            DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList _
          , ByRef strErrorResource As String) As Boolean

            ' Cleared first so the caller never keeps a key from an earlier call when this one
            ' succeeds.
            strErrorResource = ""

            ' On a field failure, Validater's error status and format pattern are turned into a
            ' resource key and the duplicate check is skipped.
            If Validater.Execute(objAuthenticationServerInfo) = False Then
                strErrorResource = _
                    CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            'red-24 Check all the input domain name values are not equal
            If IsDuplicate(objAuthenticationServerInfo, intListIndex, objAuthenticationServerInfoList) = True Then
                ' The duplicate is marked on the entry itself, and the error item is set to
                ' ServerName so the server-name field is the one reported.
                objAuthenticationServerInfo.EditFlag = EEditFlag.OnErrorDuplicate
                strErrorResource = "ValidateError_ServerNameDuplicated"
                Validater.ErrorItem_AUTH_SETTING_AUTHENTICATION_SERVER_INFO = _
                        Constant.Fixed.AUTH_SETTING_AUTHENTICATION_SERVER_INFO.ServerName
                Return False
            End If

            ' Both failing paths have already returned, so at this point the key is still empty
            ' and the result is True.
            If (strErrorResource = "") Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' All Authentication Server validator.
        ''' </summary>
        ''' <param name="objAuthenticationServerInfoList">Authentication server information.</param>
        Public Shared Sub AllValidator( _
            ByVal objAuthenticationServerInfoList As _
               DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList)

            Dim intCount As Integer
            Dim strRes As String = ""

            intCount = 0
            With objAuthenticationServerInfoList
                For intCount = 0 To .Count - 1
                    ' Only items with IsEntry are validated; others keep their current EditFlag
                    ' untouched.
                    If .Item(intCount).IsEntry Then
                        If Validator(.Item(intCount), intCount, objAuthenticationServerInfoList, strRes) _
                        = False Then
                            ' Any failure, including a duplicate that Validator flagged
                            ' OnErrorDuplicate, ends as OnError on the item; the error key in
                            ' strRes is discarded.
                            .Item(intCount).EditFlag = _
                               EEditFlag.OnError
                        End If
                    End If
                Next intCount
            End With

        End Sub
        ''' <summary>
        ''' Check the registrsaiton of duplicate
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objAuthenticationServerInfo As DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfo, _
                                           ByVal intListIndex As Integer, _
                                           ByVal objAuthenticationServerInfoList As _
                                             DataObjectV62.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As _
                                               Boolean
            ' Scans every other item for the same server name and stops at the first match.
            Dim blnResult As Boolean = False
            Dim i As Integer

            With objAuthenticationServerInfoList
                For i = 0 To .Count - 1
                    With .Item(i)
                        ' Skipping the item's own index keeps an entry from matching itself; an
                        ' index outside 0 to Count-1 makes every item a candidate.
                        If (i <> intListIndex) Then
                            ' Blank names on other items never count, so two empty entries are not
                            ' duplicates. For example, with names "a", "", "a" and index 0, item 1
                            ' is skipped as blank and item 2 matches, giving True.
                            If (.ServerName <> "") Then
                                If .ServerName = objAuthenticationServerInfo.ServerName Then
                                    blnResult = True
                                    Exit For
                                End If
                            End If
                        End If
                    End With
                Next i
            End With

            Return blnResult
        End Function
    End Class

End Namespace
