' Shared helpers for the scan e-mail subject, content and program page-name screens. Validators
' run Define.Validater on a scan or page name and turn its error status and format pattern into an
' error resource. Edit and error checks combine a comparison of default subject or content numbers
' with the lists' own IsEdited and IsError results. Column factories build the status, number and
' text layout that ResetListColumns loads into a ListView. ImportDataValidator uses the page-name
' validator to flag failing imported entries.
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter


Namespace Utility
    Public Class CSubjectContent

        ''' <summary>
        ''' These subitem indexes share the values 0 to 2 with the column indexes used by the
        ''' CreateList*Columns methods below.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2

        ''' <summary>
        ''' Returns True when validation passes. On failure the ByRef string receives the resource
        ''' built from the validator's error status and pattern. The string is reset first so a
        ''' caller never sees an earlier message.
        ''' </summary>
        Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            ' Error details are read from Define.Validater after this call, so no other validation
            ' may run between this check and the ToResource call.
            If Not Define.Validater.Execute(objScan) Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Works like the scan overload but calls Executes for a page name.
        ''' </summary>
        Shared Function Validator(ByVal objPageName As CProgramPageName, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            If Not Define.Validater.Executes(objPageName) Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Validates only entries with IsEntry set and gives failing ones the OnError edit flag.
        ''' Passing entries keep their current flag, so an earlier OnError is not cleared here. The
        ''' error text is discarded, and an empty list does nothing.
        ''' </summary>
        Shared Sub ImportDataValidator(ByVal objPageNameList As CProgramPageNameList)
            Dim tmpErrorResource As String = ""
            Dim i As Integer
            For i = 0 To objPageNameList.Count - 1
                If objPageNameList(i).IsEntry Then
                    If Not Validator(objPageNameList(i), tmpErrorResource) Then
                        objPageNameList(i).EditFlag = CEnumDefine.EEditFlag.OnError
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reports an edit when the default subject number differs from the original or the subject
        ''' list reports edits. Non-numeric values count as 0, so "" against "0" is equal. CInt
        ''' rounds, so "2.6" against "3" also compares equal.
        ''' </summary>
        Shared Function IsSubjectEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean
            Dim defSubjectNo As Integer
            Dim draft As Integer

            If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
                defSubjectNo = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
            Else
                defSubjectNo = 0
            End If
            If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
                draft = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
            Else
                draft = 0
            End If
            If defSubjectNo <> draft Then
                Return True
            End If
            ' Only the current setting's list is asked; the original's subject list is not
            ' consulted.
            Return objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited()
        End Function

        ''' <summary>
        ''' Error state comes entirely from the collection's own IsError.
        ''' </summary>
        Shared Function IsSubjectError(ByVal objSubjectSettingCollection As Permanent.Parameter.CSubjectSettingCollection) As Boolean
            Return objSubjectSettingCollection.IsError()
        End Function

        ''' <summary>
        ''' Mirrors IsSubjectEdited, using the default content number and the content list in place
        ''' of the subject ones.
        ''' </summary>
        Shared Function IsContentEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean
            Dim defContentNo As Integer
            Dim draft As Integer
            If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
                defContentNo = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
            Else
                defContentNo = 0
            End If
            If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
                draft = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
            Else
                draft = 0
            End If
            If defContentNo <> draft Then
                Return True
            End If
            Return objDevicePermanentSetting.Scan.ContentSettingList.IsEdited()
        End Function

        Shared Function IsContentError(ByVal objContentSettingCollection As Permanent.Parameter.CContentSettingCollection) As Boolean
            Return objContentSettingCollection.IsError()
        End Function

        ''' <summary>
        ''' Status and number columns have fixed widths of 65 and 40. The text column is given -2
        ''' rather than a fixed width.
        ''' </summary>
        Shared Function CreateListContentColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New CListView.CListColumn(0, _
                                               Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                               65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, _
                                               Library.CResource.GetResource("ListColumn_No", "", ""), _
                                               40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(2, _
                                               Library.CResource.GetResource("ListColumn_MailText", "", ""), _
                                               -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection

        End Function

        ''' <summary>
        ''' Same layout as the content columns; only the third header's resource key differs.
        ''' </summary>
        Shared Function CreateListSubjectColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(0, _
                                               Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                               65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, _
                                               Library.CResource.GetResource("ListColumn_No", "", ""), _
                                               40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(2, _
                                               Library.CResource.GetResource("ListColumn_MailTitle", "", ""), _
                                               -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Same behaviour as the run-setting version: the view's items and columns are cleared,
        ''' then each column adds itself in collection order.
        ''' </summary>
        Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)
            With lstView
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub


        ''' <summary>
        ''' The number column is 70 wide here, against 40 in the subject and content layouts.
        ''' </summary>
        Shared Function CreateListPageNameColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(0, _
                                               Library.CResource.GetResource("ListColumn_Status", "", ""), _
                                               65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, _
                                               Library.CResource.GetResource("ListColumn_No", "", ""), _
                                               70, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(2, _
                                               Library.CResource.GetResource("ListColumn_PageName", "", ""), _
                                               -2, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Unlike the subject and content edit checks, the page-name error and edit checks delegate
        ''' wholly to the list, with no default-number comparison.
        ''' </summary>
        Shared Function IsPageNameError(ByVal objPageNameSettingCollection As CProgramPageNameList) As Boolean
            Return objPageNameSettingCollection.IsError()
        End Function

        Shared Function IsPageNameEdited(ByVal objPageNameSetting As CProgramPageNameList) As Boolean
            Return objPageNameSetting.IsEdited()
        End Function

    End Class
End Namespace
