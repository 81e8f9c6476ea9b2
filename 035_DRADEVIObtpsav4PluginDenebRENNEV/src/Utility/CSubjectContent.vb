' Shared helpers for the scan e-mail subject, content and page-name editing screens. Two Validator
' overloads run the shared Define.Validater against either a scan object or a single page-name
' entry and turn a failure into an error resource string, and ImportDataValidator applies the
' page-name overload to a whole list. The edit checks compare a numeric selection between the
' current and original permanent settings before asking the setting list itself. The remaining
' methods build the three-column layouts for the list views and apply a layout to a ListView.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Namespace Utility
    Public Class CSubjectContent

        ''' <summary>
        ''' SubItemのテキスト設定時のを割り振るデータ項目定数
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>
        ''' The values 0, 1 and 2 match the column indices used by the Create...Columns methods
        ''' below: status, number, then title, text or page name.
        ''' </summary>
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2
#Region "Validator Methods"

#Region " Subject validator "
        ''' <summary>
        ''' Check Subject Title error
        ''' </summary>
        Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean
            ' Cleared first so a passing check hands back an empty string rather than whatever the
            ' caller passed in.
            strErrorResource = ""
            ' ErrorStatus and ErrorFormatPatternValue are read from the shared validator straight
            ' after Execute, so they describe this call; running another validation in between
            ' would replace them.
            If Not Define.Validater.Execute(objScan) Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function


#End Region

#Region " Content validator "
        Public Shared Function Validator(ByVal objPageName As CProgramPageName, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            ' Uses Executes rather than Execute, but reports failure the same way as the scan
            ' overload.
            If Not Define.Validater.Executes(objPageName) Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function
#End Region

#End Region

#Region "Import Data"
        ''' <summary>
        ''' Only entries with IsEntry set are validated. The message from each failure is discarded,
        ''' since Validator clears strError on every call. An empty list skips the loop because the
        ''' upper bound is -1.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objPageNameList As CProgramPageNameList)
            Dim strError As String = ""
            For i As Integer = 0 To objPageNameList.Count - 1
                If (objPageNameList.Item(i).IsEntry) Then
                    If Not Validator(objPageNameList.Item(i), strError) Then
                        ' A failed entry is marked OnError; entries
                        ' that pass keep their flag.
                        objPageNameList.Item(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                    End If
                End If
            Next
        End Sub
#End Region

#Region "Subject Methods"

        Public Shared Function IsSubjectEdited(ByVal objDevicePermanentSetting As DataObjectV71.Device.AdminSetting.CDevicePermanentSetting, _
                ByVal objOriginalDevicePermanentSetting As DataObjectV71.Device.AdminSetting.CDevicePermanentSetting) As Boolean
            ' A SubjectNo that IsNumeric rejects, such as an empty string, counts as 0. For
            ' example, "" on one side and "0" on the other compare equal, so that change alone is
            ' not reported as an edit.
            Dim iRet As Integer = If(IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo), _
                CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo), 0)
            Dim iOriRet As Integer = If(IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo), _
                CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo), 0)

            ' A different selected number is enough to report an edit. Otherwise only the current
            ' setting's SubjectSettingList is asked, and the original list is never consulted.
            If iRet <> iOriRet Then
                Return True
            Else
                Return objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited()

            End If
        End Function

        Public Shared Function IsSubjectError(ByVal objSubjectSettingCollection As CSubjectSettingCollection) As Boolean
            Return objSubjectSettingCollection.IsError()
        End Function
#End Region

#Region "Content Methods"

        ''' <summary>
        ''' Check content Menu State
        ''' </summary>
        Public Shared Function IsContentEdited(ByVal objDevicePermanentSetting As DataObjectV71.Device.AdminSetting.CDevicePermanentSetting, _
                 ByVal objOriginalDevicePermanentSetting As DataObjectV71.Device.AdminSetting.CDevicePermanentSetting) As Boolean
            ' Same rule as the subject check, applied to ContentNo: non-numeric values count as 0.
            Dim iRet As Integer = If(IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo), _
                CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo), 0)
            Dim iOriRet As Integer = If(IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo), _
                CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo), 0)

            If iRet <> iOriRet Then
                Return True
            Else
                ' Reached only when both ContentNo values resolve to the same number.
                Return objDevicePermanentSetting.Scan.ContentSettingList.IsEdited()
            End If
        End Function

        ''' <summary>
        ''' Check content has error
        ''' </summary>
        Public Shared Function IsContentError(ByVal objContentSettingCollection As CContentSettingCollection) As Boolean
            Return objContentSettingCollection.IsError()
        End Function

#Region " List View Columns "
        ''' <summary>
        ''' Create list column
        ''' </summary>
        Public Shared Function CreateListContentColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection()
            ' Status and number columns have fixed widths. The last column uses width -2, which in
            ' a WinForms ListView autosizes to the header and lets the final column fill the
            ' remaining width.
            objListColumnCollection.Add(New CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
            objListColumnCollection.Add(New CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
            objListColumnCollection.Add(New CListView.CListColumn(2, Library.CResource.GetResource("ListColumn_MailText"), -2, HorizontalAlignment.Left, True))
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Create list column
        ''' </summary>
        Public Shared Function CreateListSubjectColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection()
            objListColumnCollection.Add(New CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
            objListColumnCollection.Add(New CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center, True))
            ' Differs from the content layout only in the header resource for the third column.
            objListColumnCollection.Add(New CListView.CListColumn(2, Library.CResource.GetResource("ListColumn_MailTitle"), -2, HorizontalAlignment.Left, True))
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' add list column
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            With (lstView)
                ' Clear removes both the items and the columns, so after a reset the caller must
                ' fill the rows again.
                .Clear()
                ' Columns are added in the order they sit in the collection, so the index passed
                ' to each CListColumn should follow that order.
                For Each objColumn As CListView.CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
#End Region

#End Region

#Region "Column Header"

        ''' <summary>
        ''' Create list column
        ''' </summary>
        Public Shared Function CreateListPageNameColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection()
            objListColumnCollection.Add(New CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left, True))
            ' The number column here is 70 wide, against 40 in the subject and content layouts.
            objListColumnCollection.Add(New CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_No"), 70, HorizontalAlignment.Center, True))
            objListColumnCollection.Add(New CListView.CListColumn(2, Library.CResource.GetResource("ListColumn_PageName"), -2, HorizontalAlignment.Left, True))
            Return objListColumnCollection
        End Function

        Public Shared Function IsPageNameError(ByVal objPageNameSettingCollection As CProgramPageNameList) As Boolean
            ' Delegates entirely to the list's own IsError, which marks the entries that
            ' ImportDataValidator flagged as OnError.
            Return objPageNameSettingCollection.IsError()
        End Function

        Public Shared Function IsPageNameEdited(ByVal objPageNameSetting As CProgramPageNameList) As Boolean
            ' Unlike the subject and content checks, no original setting is compared here; only
            ' the list's own IsEdited decides.
            Return objPageNameSetting.IsEdited()
        End Function
#End Region

    End Class
End Namespace
