' Shared helpers for the prefix and suffix settings list: validating a scan setting, reporting the
' edit and error state of the prefix and suffix collections separately, and building or
' re-applying four list-view columns. The SUBITEM constants use the same indexes 0 to 3 as the
' status, number, prefix and suffix columns built here.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace Utility
Public Class CPrefixSuffix
    Public Const SUBITEM_EDIT_MODE As Integer = 0
    Public Const SUBITEM_NUMBER As Integer = 1
    Public Const SUBITEM_PREFIX As Integer = 2
    Public Const SUBITEM_SUFFIX As Integer = 3

    Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean

        ' Emptied first, so a failed check is the only way the caller sees a key. On failure the
        ' key comes from the validator's ErrorStatus and ErrorFormatPatternValue.
        strErrorResource = ""

        If Not Define.Validater.Execute(objScan) Then
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If

        Return True

    End Function

    Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As CPrefixSettingCollection) As Boolean

        ' These four functions only expose each collection's own IsEdited or IsError value.
        ' Prefixes and suffixes are kept apart, so a caller must check both.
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

    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
        ' Prefix and suffix columns each get a fixed width of 100. All headers are looked up by
        ' resource key.
        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection
        With objListColumnCollection
            '(no, header, width, alignment)
            .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New MainControl.CListView.CListColumn(2, Library.CResource.GetResource("ListColumn_Prefix", "", ""), 100, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(3, Library.CResource.GetResource("ListColumn_Suffix", "", ""), 100, HorizontalAlignment.Left, True))
        End With

        Return objListColumnCollection

    End Function

    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, _
                                       ByVal lstView As System.Windows.Forms.ListView)

        With lstView
            ' Clearing drops existing items as well as columns, so the caller must refill the rows
            ' after this.
            .Clear()
            For Each objListColumn As CListView.CListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With

    End Sub

End Class
End Namespace
