' Validates scan and program page-name data through the shared Validater, turns its error status
' into a resource string, and flags failing imported page names. It also decides whether subject,
' content or page-name settings were edited or hold errors. For subject and content, it compares
' the email subject and content numbers of the current and original device settings before falling
' back to the current list's own IsEdited. The remaining members build the column sets for the
' content, subject and page-name list views and rebuild a ListView from such a set.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DataObjectV62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl.CListView


Namespace Utility
Public Class CSubjectContent

    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_NAME As Integer = 2

    ''' <summary>
    ''' Scan-Subject data validate processing
    ''' </summary>
    ''' <returns>Return value</returns>
    ''' <remarks>Error:false</remarks>
    Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean
        ' Cleared first so the caller gets an empty string whenever the data passes; it is only
        ' set when Validater.Execute fails.
        strErrorResource = ""
        If Not Validater.Execute(objScan) Then
            ' Reads the error details from the shared Validater right after the failed call and
            ' converts them into a resource string for the caller.
            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Scan-Subject data validate processing
    ''' </summary>
    ''' <returns>Return value</returns>
    ''' <remarks>Error:false</remarks>
    Public Shared Function Validator(ByVal objPageName As DataObjectV62.Device.Address.Parameter.CProgramPageName, ByRef strErrorResource As String) As Boolean
        ' Same pattern as the CScan overload, but the page-name check goes through
        ' Validater.Executes instead of Execute.
        strErrorResource = ""
        If Not Validater.Executes(objPageName) Then
            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Import Scan-Subject data validate processing
    ''' </summary>
    ''' <param name="objPageNameList"></param>
    ''' <remarks></remarks>
    Public Shared Sub ImportDataValidator(ByVal objPageNameList As DataObjectV62.Device.Address.Parameter.CProgramPageNameList)
        Dim strErrorResource As String = ""

        ' Walks every index, so an empty list does nothing. Entries whose IsEntry is false are not
        ' validated and keep their flag, and entries that pass keep their current EditFlag too, so
        ' only failures get marked OnError.
        For i As Integer = 0 To objPageNameList.Count - 1
            If objPageNameList(i).IsEntry Then
                If Not Validator(objPageNameList.Item(i), strErrorResource) Then
                    objPageNameList.Item(i).EditFlag = EEditFlag.OnError
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Check the edited Subject setting, by comparing the previous setting
    ''' </summary>
    ''' <param name="objDevicePermanentSetting"></param>
    ''' <param name="objOriginalDevicePermanentSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsSubjectEdited(ByVal objDevicePermanentSetting As DataObjectV62.Device.AdminSetting.CDevicePermanentSetting _
                                 , ByVal objOriginalDevicePermanentSetting As DataObjectV62.Device.AdminSetting.CDevicePermanentSetting) As Boolean
        Dim subjectSettingNo As Integer
        ' A SubjectNo that IsNumeric rejects, such as "abc", counts as 0, so it compares equal to
        ' "0". CInt rounds fractional text to the nearest even integer, so "2.5" becomes 2, and
        ' numeric text outside the Integer range throws OverflowException.
        If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
            subjectSettingNo = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
        Else
            subjectSettingNo = 0
        End If

        Dim subjectSettingOriginalNo As Integer
        If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
            subjectSettingOriginalNo = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
        Else
            subjectSettingOriginalNo = 0
        End If

        ' A changed subject number alone reports an edit without looking at the list: an original
        ' "1" and a current "3" give 1 <> 3, so the result is True.
        If subjectSettingNo <> subjectSettingOriginalNo Then
            Return True
        Else
            ' With equal numbers, the answer comes from the current setting's
            ' SubjectSettingList.IsEdited alone; the original setting's list is not consulted.
            Return objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited()
        End If
    End Function

    ''' <summary>
    ''' Check edited Subject setting error
    ''' </summary>
    ''' <param name="objSubjectSettingCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsSubjectError(ByVal objSubjectSettingCollection As CSubjectSettingCollection) As Boolean
        ' Delegates to the collection's own IsError, so what counts as an error is decided there.
        Return objSubjectSettingCollection.IsError()
    End Function

    ''' <summary>
    ''' Check the edited content setting, by comparing the previous setting
    ''' </summary>
    ''' <param name="objDevicePermanentSetting"></param>
    ''' <param name="objOriginalDevicePermanentSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsContentEdited(ByVal objDevicePermanentSetting As DataObjectV62.Device.AdminSetting.CDevicePermanentSetting _
                                 , ByVal objOriginalDevicePermanentSetting As DataObjectV62.Device.AdminSetting.CDevicePermanentSetting) As Boolean
        Dim contentSettingNo As Integer
        ' Same conversion as in IsSubjectEdited: a non-numeric ContentNo becomes 0, CInt rounds
        ' fractional text, and out-of-range text throws.
        If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
            contentSettingNo = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
        Else
            contentSettingNo = 0
        End If

        Dim contentSettingOriginalNo As Integer
        If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
            contentSettingOriginalNo = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
        Else
            contentSettingOriginalNo = 0
        End If

        ' Differing content numbers report an edit at once; otherwise only the current setting's
        ' ContentSettingList decides.
        If contentSettingNo <> contentSettingOriginalNo Then
            Return True
        Else
            Return objDevicePermanentSetting.Scan.ContentSettingList.IsEdited()
        End If
    End Function

    ''' <summary>
    ''' Check edited content setting error
    ''' </summary>
    ''' <param name="objContentSettingCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsContentError(ByVal objContentSettingCollection As CContentSettingCollection) As Boolean
        Return objContentSettingCollection.IsError()
    End Function

    ''' <summary>
    ''' creates columns to show in ListView
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateListContentColumns() As CListColumnCollection
        Dim ret As New CListColumnCollection

        With ret
            ' The content and subject lists share the same Status and No. columns, at widths 65
            ' and 40, in the first two positions. The order added here is the order
            ' ResetListColumns walks when it adds them to the view.
            .Add(New CListColumn(CConst.COLUMN_CASE.STATUS, CResource.GetResource("ListColumn_Status", "", ""),
                                 65, HorizontalAlignment.Left, True)) 'Status Circle
            .Add(New CListColumn(CConst.COLUMN_CASE.NO, CResource.GetResource("ListColumn_No", "", ""),
                                 40, HorizontalAlignment.Center, True)) 'No.
            ' The last column gets -2 as its width instead of a fixed number like the first two;
            ' the subject and page-name lists do the same.
            .Add(New CListColumn(CConst.COLUMN_CASE.CONTENT_NAME, CResource.GetResource("ListColumn_MailText", "", ""),
                                 -2, HorizontalAlignment.Left, True)) 'Mail Text
        End With
        Return ret
    End Function
    ''' <summary>
    ''' creates columns to show in ListView
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateListSubjectColumns() As CListColumnCollection
        Dim ret As New CListColumnCollection

        With ret
            .Add(New CListColumn(CConst.COLUMN_CASE.STATUS, CResource.GetResource("ListColumn_Status", "", ""),
                                 65, HorizontalAlignment.Left, True)) 'Status Circle
            .Add(New CListColumn(CConst.COLUMN_CASE.NO, CResource.GetResource("ListColumn_No", "", ""),
                                 40, HorizontalAlignment.Center, True)) 'No.
            ' Differs from CreateListContentColumns only in the third column's case and header
            ' resource, which name the mail title rather than the mail text.
            .Add(New CListColumn(CConst.COLUMN_CASE.SUBJECT_NAME, CResource.GetResource("ListColumn_MailTitle", "", ""),
                                 -2, HorizontalAlignment.Left, True)) 'Mail Title
        End With
        Return ret
    End Function
    ''' <summary>
    ''' Resets the list view columns to avoid the hidden columns become visible
    ''' </summary>
    ''' <param name="objListColumnCollection"></param>
    ''' <param name="lstView"></param>
    ''' <remarks></remarks>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
        Dim column As CListColumn
        With lstView
            ' ListView.Clear removes items as well as columns, so the view is empty afterwards and
            ' rows must be loaded again once the columns are rebuilt from the collection.
            .Clear()
            For Each column In objListColumnCollection
                column.AddColumn(.Columns)
            Next
        End With

    End Sub

    ''' <summary>
    ''' creates columns to show in ListView
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateListPageNameColumns() As CListColumnCollection
        Dim ret As New CListColumnCollection

        With ret
            .Add(New CListColumn(CConst.COLUMN_CASE.STATUS, CResource.GetResource("ListColumn_Status", "", ""),
                                 65, HorizontalAlignment.Left, True)) 'Status Circle
            .Add(New CListColumn(CConst.COLUMN_CASE.NO, CResource.GetResource("ListColumn_No", "", ""),
                                 70, HorizontalAlignment.Center, True)) 'No.
            .Add(New CListColumn(CConst.COLUMN_CASE.PAGE_NAME, CResource.GetResource("ListColumn_PageName", "", ""),
                                 -2, HorizontalAlignment.Left, True)) 'PageName
        End With
        Return ret
    End Function

    ''' <summary>
    ''' Check edited page name setting error
    ''' </summary>
    ''' <param name="objPageNameSettingCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsPageNameError(ByVal objPageNameSettingCollection As DataObjectV62.Device.Address.Parameter.CProgramPageNameList) As Boolean
        ' Leaves the error decision to the list's own IsError; within this class,
        ' ImportDataValidator is the code that marks failing entries with OnError.
        Return objPageNameSettingCollection.IsError()
    End Function


    ''' <summary>
    ''' Check the edited page name setting, by comparing the previous setting
    ''' </summary>
    ''' <param name="objPageNameSetting"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsPageNameEdited(ByVal objPageNameSetting As DataObjectV62.Device.Address.Parameter.CProgramPageNameList) As Boolean
        ' Unlike IsSubjectEdited and IsContentEdited, no original setting or selected number is
        ' compared; the list alone reports whether it was edited.
        Return objPageNameSetting.IsEdited()
    End Function
End Class
End Namespace
