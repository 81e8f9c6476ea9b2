Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting

Namespace Utility
    ''' <summary>
    ''' Shared helpers for the email subject, email body text and program page name lists; the class
    ''' keeps no state of its own.
    ''' </summary>
    Public Class CSubjectContent

        ''' <summary>
        ''' Subitem indexes that match the column order built by the Create...Columns functions:
        ''' status 0, number 1, text 2. Keep both in step.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2

        ''' <summary>
        ''' Static Function for Subject and Content Validation
        ''' </summary>
        ''' <param name="objScan">Scan object to Validate</param>
        ''' <param name="strErrorResource">point to the variable to logging error resource</param>
        ''' <returns>True if valid, False if invalid</returns>
        ''' <remarks>Will add error information to strErrorResource if any error found</remarks>
        Public Shared Function Validator(ByVal objScan As DataObjectV65.Device.AdminSetting.Permanent.CScan, ByRef strErrorResource As String) As Boolean

            ' Cleared first, so a passing check hands back empty text rather than whatever the
            ' caller passed in.
            strErrorResource = "" ' Set default value to empty string

            ' ErrorStatus and ErrorFormatPatternValue are read from Validater right after the
            ' call, so no other validation may run in between.
            If Not (Define.Validater.Execute(objScan)) Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Static Function for Subject and Content Validation
        ''' </summary>
        ''' <param name="objPageName">Page Name object to Validate</param>
        ''' <param name="strErrorResource">point to the variable to logging error resource</param>
        ''' <returns>True if valid, False if invalid</returns>
        ''' <remarks>Will add error information to strErrorResource if any error found</remarks>
        Public Shared Function Validator(ByVal objPageName As DataObjectV65.Device.Address.Parameter.CProgramPageName, ByRef strErrorResource As String) As Boolean

            strErrorResource = "" ' Set default value to empty string

            ' Same contract as the scan overload, but it goes through Executes for a single page
            ' name.
            If Not (Define.Validater.Executes(objPageName)) Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Common Import Data Validation
        ''' </summary>
        ''' <param name="objPageNameList">Page Name List object to Validate</param>
        ''' <remarks>Will add error information</remarks>
        Public Shared Sub ImportDataValidator(ByVal objPageNameList As DataObjectV65.Device.Address.Parameter.CProgramPageNameList)
            ' Only Validator's signature needs this message. It is dropped here, so an imported
            ' row carries only the OnError flag.
            Dim errMsg As String = ""

            ' A list of Nothing throws on Count; an empty list does nothing.
            For index As Integer = 0 To objPageNameList.Count - 1
                ' Rows that are not entries are skipped. Rows that pass keep their current flag,
                ' so an OnError flag set earlier is never cleared here.
                If (objPageNameList(index).IsEntry AndAlso (Not Validator(objPageNameList(index), errMsg))) Then
                    objPageNameList(index).EditFlag = CEnumDefine.EEditFlag.OnError
                End If
            Next
        End Sub

        ''' <summary>
        ''' Function to check if Setting Subject is changed from original
        ''' </summary>
        ''' <param name="objDevicePermanentSetting">object to consider for change</param>
        ''' <param name="objOriginalDevicePermanentSetting">original object to consider for change</param>
        ''' <returns>true if changed</returns>
        ''' <remarks>Check if Subject object is changed in this class</remarks>
        Public Shared Function IsSubjectEdited _
            ( _
                ByVal objDevicePermanentSetting As DataObjectV65.Device.AdminSetting.CDevicePermanentSetting, _
                ByVal objOriginalDevicePermanentSetting As DataObjectV65.Device.AdminSetting.CDevicePermanentSetting _
            ) As Boolean

            Dim subjectNumber As Integer
            ' IsNumeric rejects Nothing and empty text, so a missing subject number counts as 0.
            ' For example, "" against "0" is no change, while "" against "3" is a change.
            If (IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)) Then
                subjectNumber = CType(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo, Integer)
            Else
                subjectNumber = 0
            End If

            Dim subjectOriginalNumber As Integer
            If (IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)) Then
                subjectOriginalNumber = CType(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo, Integer)
            Else
                subjectOriginalNumber = 0
            End If

            ' A changed number is enough on its own, and the list is then not consulted.
            If (subjectNumber <> subjectOriginalNumber) Then
                Return True
            End If

            ' Only the current list's edit state is checked; the original setting is used for its
            ' number alone.
            Return objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited()
        End Function

        ''' <summary>
        ''' Function to check if Setting Subject have error
        ''' </summary>
        ''' <param name="objSubjectSettingCollection">object to consider for error</param>
        ''' <returns>true if error</returns>
        ''' <remarks>Check if Subject object have error in this class</remarks>
        Public Shared Function IsSubjectError _
            ( _
                ByVal objSubjectSettingCollection As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection _
            ) As Boolean

            ' The error state comes wholly from the collection, including whatever
            ' ImportDataValidator flagged.
            Return objSubjectSettingCollection.IsError()
        End Function

        ''' <summary>
        ''' Function to check if Setting Content is changed from original
        ''' </summary>
        ''' <param name="objDevicePermanentSetting">object to consider for change</param>
        ''' <param name="objOriginalDevicePermanentSetting">original object to consider for change</param>
        ''' <returns>true if changed</returns>
        ''' <remarks>Check if Content object is changed in this class</remarks>
        Public Shared Function IsContentEdited _
            ( _
                ByVal objDevicePermanentSetting As DataObjectV65.Device.AdminSetting.CDevicePermanentSetting, _
                ByVal objOriginalDevicePermanentSetting As DataObjectV65.Device.AdminSetting.CDevicePermanentSetting _
            ) As Boolean

            Dim contentNumber As Integer
            ' Same rule as for subjects: a missing or non-numeric body text number counts as 0,
            ' and a changed number returns before the list is checked.
            If (IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)) Then
                contentNumber = CType(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo, Integer)
            Else
                contentNumber = 0
            End If

            Dim contentOriginalNumber As Integer
            If (IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)) Then
                contentOriginalNumber = CType(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo, Integer)
            Else
                contentOriginalNumber = 0
            End If

            If (contentNumber <> contentOriginalNumber) Then
                Return True
            End If

            Return objDevicePermanentSetting.Scan.ContentSettingList.IsEdited()
        End Function

        ''' <summary>
        ''' Function to check if Setting Content have error
        ''' </summary>
        ''' <param name="objContentSettingCollection">object to consider for error</param>
        ''' <returns>true if error</returns>
        ''' <remarks>Check if Content object have error in this class</remarks>
        Public Shared Function IsContentError _
            ( _
                ByVal objContentSettingCollection As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection _
            ) As Boolean

            Return objContentSettingCollection.IsError()
        End Function

        ''' <summary>
        ''' create List Columns for Content.
        ''' </summary>
        ''' <returns>the list of column.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListContentColumns() As CListColumnCollection
            Dim listColumnCollection As CListColumnCollection = New CListColumnCollection

            With (listColumnCollection)
                ' If CListColumn passes it on unchanged, a width of -2 makes a Windows Forms
                ' ListView size the column to its header, or fill the remaining width when it is
                ' the last column.
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListColumn(2, CResource.GetResource("ListColumn_MailText", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return listColumnCollection
        End Function

        ''' <summary>
        ''' create List Columns for Subject.
        ''' </summary>
        ''' <returns>the list of column.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListSubjectColumns() As CListColumnCollection
            Dim listColumnCollection As CListColumnCollection = New CListColumnCollection

            With (listColumnCollection)
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListColumn(2, CResource.GetResource("ListColumn_MailTitle", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return listColumnCollection
        End Function

        ''' <summary>
        ''' Reset the columns of listview.
        ''' </summary>
        ''' <param name="objListColumnCollection">the collection of list column.</param>
        ''' <param name="lstView">the listview object</param>
        ''' <remarks>Reset the columns title of listview.</remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            Dim lstColumn As CListColumn

            With (lstView)
                ' Clear drops all items as well as the columns, so rows must be filled in again
                ' afterwards.
                .Clear()
                For Each lstColumn In objListColumnCollection
                    lstColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' create List Columns for program page name.
        ''' </summary>
        ''' <returns>the list of column.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListPageNameColumns() As CListColumnCollection
            Dim listColumnCollection As CListColumnCollection = New CListColumnCollection

            With (listColumnCollection)
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                ' The number column is 70 wide here, against 40 in the subject and body text
                ' lists.
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 70, HorizontalAlignment.Center, True))
                .Add(New CListColumn(2, CResource.GetResource("ListColumn_PageName", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return listColumnCollection
        End Function

        ''' <summary>
        ''' Function to check if program page name have error
        ''' </summary>
        ''' <param name="objPageNameSettingCollection">object to consider for error</param>
        ''' <returns>true if error</returns>
        ''' <remarks>Check if program page name have error in this class</remarks>
        Public Shared Function IsPageNameError _
            ( _
                ByVal objPageNameSettingCollection As DataObjectV65.Device.Address.Parameter.CProgramPageNameList _
            ) As Boolean

            Return objPageNameSettingCollection.IsError()
        End Function

        ''' <summary>
        ''' Function to check if program page name is changed from original
        ''' </summary>
        ''' <param name="objPageNameSetting">object to consider for change</param>
        ''' <returns>true if changed</returns>
        ''' <remarks>Check if program page name object is changed in this class</remarks>
        Public Shared Function IsPageNameEdited _
            ( _
                ByVal objPageNameSetting As DataObjectV65.Device.Address.Parameter.CProgramPageNameList _
            ) As Boolean

            ' This relies only on the list's own edit state; there is no original to compare
            ' against here, unlike subjects and body texts.
            Return objPageNameSetting.IsEdited()
        End Function


    End Class
End Namespace
