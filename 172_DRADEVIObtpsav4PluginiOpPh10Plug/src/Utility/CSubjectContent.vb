Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library

Namespace Utility

    Public Class CSubjectContent

#Region "Definition"

        '' Part of Item
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>
        ''' These subitem indexes match the column numbers 0, 1 and 2 used by the column builders
        ''' below. Keep them in step if the column order changes.
        ''' </summary>
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2

#End Region ' Definition

#Region "Check Data Format"

        ''' <summary>
        ''' Checks the scan settings' titles and texts against their definitions; on failure gives
        ''' the error's resource key.
        ''' </summary>
        Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            If Not Define.Validater.Execute(objScan) Then
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            End If
            Return strErrorResource = ""
        End Function

#End Region ' Check Data Format

#Region "Check Subject"

        ''' <summary>
        ''' Check if Subject was edited
        ''' </summary>
        ''' <param name="objDevicePermanentSetting"></param>
        ''' <param name="objOriginalDevicePermanentSetting"></param>
        ''' <returns> True when edited, False when not edited</returns>
        Public Shared Function IsSubjectEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, _
                                              ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean
            Dim iDeviceValue As Integer
            Dim iOriginalValue As Integer

            ' Any SubjectNo that IsNumeric rejects, including an empty or missing value, counts as
            ' 0. So "" and "0" compare as unchanged. CInt rounds half to even, so "2.5" and "2"
            ' are also equal. A numeric text beyond Integer range passes IsNumeric but makes CInt
            ' throw OverflowException.
            If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
                iDeviceValue = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
            Else
                iDeviceValue = 0
            End If
            If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
                iOriginalValue = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
            Else
                iOriginalValue = 0
            End If
            ' A change in the selected subject number alone is enough to report an edit; the list
            ' is not checked then.
            If iDeviceValue <> iOriginalValue Then
                Return True
            End If
            ' The original setting is used only for the number. Edits to the subject entries come
            ' from the current list's own IsEdited.
            Return objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited
        End Function

        ''' <summary>
        ''' Check Validity of Subjects contained in objSubjectSettingCollection 
        ''' </summary>
        ''' <param name="objSubjectSettingCollection"></param>
        ''' <returns> True if there is an error in any subject otherwise False</returns>
        Public Shared Function IsSubjectError(ByVal objSubjectSettingCollection As CSubjectSettingCollection) As Boolean
            Return objSubjectSettingCollection.IsError
        End Function

#End Region ' Check Subject

#Region "Check Content"

        ''' <summary>
        ''' Check if Content was edited
        ''' </summary>
        ''' <param name="objDevicePermanentSetting"></param>
        ''' <param name="objOriginalDevicePermanentSetting"></param>
        ''' <returns> True when edited, False when not edited</returns>
        Public Shared Function IsContentEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, _
                                              ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean
            Dim iDeviceValue As Integer
            Dim iOriginalValue As Integer

            ' ContentNo uses the same rules as SubjectNo above: a non-numeric value counts as 0,
            ' and an out-of-range numeric text throws in CInt.
            If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
                iDeviceValue = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
            Else
                iDeviceValue = 0
            End If
            If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
                iOriginalValue = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
            Else
                iOriginalValue = 0
            End If
            ' A change in the selected content number reports an edit without consulting the list.
            If iDeviceValue <> iOriginalValue Then
                Return True
            End If
            ' The original setting's ContentSettingList is never compared. Only the current list's
            ' IsEdited is used.
            Return objDevicePermanentSetting.Scan.ContentSettingList.IsEdited
        End Function

        ''' <summary>
        ''' Check Validity of Contents contained in objContentSettingCollection 
        ''' </summary>
        ''' <param name="objContentSettingCollection"></param>
        ''' <returns> True if there is an error in any contents otherwise False</returns>
        Public Shared Function IsContentError(ByVal objContentSettingCollection As CContentSettingCollection) As Boolean
            Return objContentSettingCollection.IsError
        End Function

#End Region ' Check Content

#Region "SettingList ListView"

        ''' <summary>
        ''' Set ListColumn of Content list setting
        ''' </summary>
        ''' <remarks>return column collection</remarks>
        Public Shared Function CreateListContentColumns() As CListColumnCollection

            ' The column layout is status, number, then mail text, matching the SUBITEM_ indexes.
            Dim objListColumnCollection As CListColumnCollection = New CListColumnCollection
            With objListColumnCollection

                ''--------------------------------------
                '' add ListColumn titleSTATUS(0)
                ''--------------------------------------
                .Add(New CListColumn(0, _
                     Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))

                ''--------------------------------------
                '' add ListColumn title No(1)
                ''--------------------------------------
                .Add(New CListColumn(1, _
                     Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))

                ''--------------------------------------
                '' add ListColumn title MailText
                ''--------------------------------------
                .Add(New CListColumn(2, _
                     Library.CResource.GetResource("ListColumn_MailText", "", ""), -2, HorizontalAlignment.Left, True))

            End With

            Return objListColumnCollection

        End Function

        ''' <summary>
        ''' Set ListColumn of Subject List setting
        ''' </summary>
        ''' <remarks>return column collection</remarks>
        Public Shared Function CreateListSubjectColumns() As CListColumnCollection

            ' This uses the same layout as the content columns, with only the title of column 2
            ' differing.
            Dim objListColumnCollection As CListColumnCollection = New CListColumnCollection
            With objListColumnCollection

                ''--------------------------------------
                '' add ListColumn titleSTATUS(0)
                ''--------------------------------------
                .Add(New CListColumn(0, _
                     Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))

                ''--------------------------------------
                '' add ListColumn title No(1)
                ''--------------------------------------
                .Add(New CListColumn(1, _
                     Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))

                ''--------------------------------------
                '' add ListColumn title MailTitle
                ''--------------------------------------
                .Add(New CListColumn(2, _
                     Library.CResource.GetResource("ListColumn_MailTitle", "", ""), -2, HorizontalAlignment.Left, True))

            End With

            Return objListColumnCollection

        End Function

        ''' <summary>
        ''' Create Columns for ListView
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, _
                                           ByVal lstView As ListView)
            Dim objListColumn As CListColumn

            ' Clear drops the existing columns as well as the items, so calling this again
            ' replaces the columns rather than doubling them.
            With lstView

                ''------------------------------------
                '' reset item
                ''------------------------------------
                .Clear()

                ''-------------------------------------
                '' reset column
                ''------------------------------------
                For Each objListColumn In objListColumnCollection

                    ' Columns are added in the collection's order, so the SUBITEM_ indexes only
                    ' hold if the collection was built in index order.
                    objListColumn.AddColumn(.Columns)

                Next    ' For Each

            End With    ' With lstView

            Exit Sub

        End Sub


#End Region ' SettingList ListView

#Region "PageName"



#End Region ' PageName

    End Class

End Namespace
