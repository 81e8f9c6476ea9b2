Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.Type
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl

Namespace Utility

    ''' <summary>
    ''' 【Prefix/Suffix】 Util class
    ''' </summary>
    Public Class CPrefixSuffix

        ''' <summary>Assign column index of edit mode</summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>Assign column index of item number</summary>
        Public Const SUBITEM_NUMBER As Integer = 1
        ''' <summary>Assign column index of prefix</summary>
        Public Const SUBITEM_PREFIX As Integer = 2
        ''' <summary>Assign column index of suffix</summary>
        Public Const SUBITEM_SUFFIX As Integer = 3

        ''' <summary>
        ''' Validation
        ''' </summary>
        ''' <param name="objScan">Target data</param>
        ''' <param name="strErrorResource">Error resouce return</param>
        ''' <returns>Result of validation</returns>
        Public Shared Function Validator(ByVal objScan As DataObjectV67.Device.AdminSetting.Permanent.CScan _
                                         , ByRef strErrorResource As String) As Boolean

            ' Cleared first so that the caller gets an empty string whenever validation passes,
            ' never a message left over from an earlier call.
            strErrorResource = ""

            ' The error status and format pattern are read straight after this Execute call and
            ' turned into one resource string, so nothing should run between them.
            If Not Validater.Execute(objScan) Then
                strErrorResource = CValidateError.ToResource( _
                        Validater.ErrorStatus _
                        , Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' CheckEdited of prefix
        ''' </summary>
        ''' <param name="objPrefixSettingCollection">Prefix setting list</param>
        ''' <returns>Edited flag</returns>
        Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean

            Return objPrefixSettingCollection.IsEdited()

        End Function

        ''' <summary>
        ''' Check Error of prefix
        ''' </summary>
        ''' <param name="objPrefixSettingCollection">Prefix setting list</param>
        ''' <returns>Error flag</returns>
        Public Shared Function IsPrefixError(ByVal objPrefixSettingCollection As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean

            Return objPrefixSettingCollection.IsError()

        End Function

        ''' <summary>
        ''' CheckEdited of suffix
        ''' </summary>
        ''' <param name="objSuffixSettingCollection">Suffix setting list</param>
        ''' <returns>Edited flag</returns>
        Public Shared Function IsSuffixEdited(ByVal objSuffixSettingCollection As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean

            Return objSuffixSettingCollection.IsEdited()

        End Function

        ''' <summary>
        ''' Check Error of suffix
        ''' </summary>
        ''' <param name="objSuffixSettingCollection">Suffix setting list</param>
        ''' <returns>Error flag</returns>
        Public Shared Function IsSuffixError(ByVal objSuffixSettingCollection As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean

            Return objSuffixSettingCollection.IsError()

        End Function

#Region ""
        ''' <summary>
        ''' Create column info (use when listview is be cleared)
        ''' </summary>
        ''' <returns>List of column info of listview</returns>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection

            ' The first argument of each column is its SUBITEM constant, and the columns are added
            ' in order 0 to 3 to match.
            Dim objColumnsList As New CListView.CListColumnCollection()

            With objColumnsList
                ' The column widths add up to 65 + 40 + 100 + 100 = 305.
                .Add(New CListView.CListColumn _
                    (SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status"), 65, HorizontalAlignment.Left))
                .Add(New CListView.CListColumn _
                    (SUBITEM_NUMBER, CResource.GetResource("ListColumn_No"), 40, HorizontalAlignment.Center))
                .Add(New CListView.CListColumn _
                    (SUBITEM_PREFIX, CResource.GetResource("ListColumn_Prefix"), 100, HorizontalAlignment.Left))
                .Add(New CListView.CListColumn _
                    (SUBITEM_SUFFIX, CResource.GetResource("ListColumn_Suffix"), 100, HorizontalAlignment.Left))
            End With

            Return objColumnsList

        End Function

        ''' <summary>
        ''' Re-set display row
        ''' </summary>
        ''' <param name="objListColumnCollection">List columns collection</param>
        ''' <param name="lstView">List view</param>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)

            With lstView
                ' ListView.Clear removes both items and columns, so the columns are rebuilt here
                ' and any rows must be added again afterwards.
                .Clear()
                ' Columns are appended in the collection's order, which for CreateListColumns is
                ' the SUBITEM index order.
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next objListColumn
            End With

        End Sub

#End Region

    End Class
End Namespace
