' Dialog that lists the track templates stored in a template file, lets the user pick one, and
' then exposes that template's settings through TrackInfo and TrackInfoV50. The caller sets
' TemplateFileName before showing the form. On Load, the list columns are set up, the file is
' read, the default template is converted into both properties, and one row is filled for each
' template. OK converts the selected template instead and closes with DialogResult.OK. Key and
' mouse handlers restore a selection whenever a user action leaves no row selected.
Option Explicit On 
Option Strict On

Imports System.ComponentModel
Imports System.Windows.Forms.ListView
Imports System.Windows.Forms.Form
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.DataConvert
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace Wizard.track.editor
Public Class FSelectTemplate
    Inherits Form

    'テンプレートファイル名
    Public TemplateFileName As String

    ''' <summary>
    ''' These are the two button positions that VisibleCancel swaps OK and Cancel between.
    ''' </summary>
    Private OK_LOCATION As System.Drawing.Point
    Private CANCEL_LOCATION As System.Drawing.Point
    ''' <summary>
    ''' Index of the last row known to be selected; forceSelect falls back to it when the selection
    ''' is cleared.
    ''' </summary>
    Private m_BeforeSelected As Integer

    ''' <summary>
    ''' Hiding Cancel moves OK into the Cancel position, so the single remaining button sits where
    ''' Cancel would be. Showing Cancel puts both buttons back in their own positions.
    ''' </summary>
    Public Property VisibleCancel() As Boolean
        Get
            Return btnCancel.Visible
        End Get
        Set(ByVal value As Boolean)
            btnCancel.Visible = value
            If value = True Then
                Me.btnOK.Location = Me.OK_LOCATION
                Me.btnCancel.Location = Me.CANCEL_LOCATION
            Else
                Me.btnOK.Location = Me.CANCEL_LOCATION
                Me.btnCancel.Location = Me.OK_LOCATION
            End If
        End Set
    End Property

#Region "public関数：トラック初期値"
    Public Property TrackInfo() As DataObjectV30B.Device.UserAuth.CTrackInfo
        Get
            Return m_TrackInfo
        End Get
        Set(ByVal value As DataObjectV30B.Device.UserAuth.CTrackInfo)
            m_TrackInfo = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns False until loadTemplate has run; after that it reports the loaded template's track
    ''' auto-apply flag.
    ''' </summary>
    Public ReadOnly Property TemplateAutoApply() As Boolean
        Get
            If m_Template Is Nothing Then
                Return False
            Else
                Return m_Template.TrackTemplateAutoApply
            End If
        End Get
    End Property

    Private m_Template As Plugin.InterfaceDefine.Template.CTemplate
    Private m_TrackInfo As DataObjectV30B.Device.UserAuth.CTrackInfo
    Private m_SortColumn As Integer

    Private m_ListViewControl As v2.Library.GUI.ListViewLibrary.CListViewControl

    ''' <summary>
    ''' m_Template and m_TemplateV50 point to the same loaded object, so both auto-apply properties
    ''' read from one file. This must run before updateList, which reads m_Template.
    ''' </summary>
    Public Sub loadTemplate()
        m_Template = Plugin.InterfaceDefine.Template.CTemplate.CreateInstance(TemplateFileName)
        m_TemplateV50 = m_Template
        getDefaultTemplate()
    End Sub

    ''' <summary>
    ''' Sets TrackInfo from the first template flagged as default, converting its older data to V30
    ''' and then to V30B. TrackInfoV50 then becomes a Copy of that result, with its function-limit
    ''' flags taken from the V50 list entry at the default index.
    ''' </summary>
    Private Sub getDefaultTemplate()
        Dim trackInfoV30 As New DataObjectV30.Device.UserAuth.CTrackInfo
        Dim trackInfoV20 As DataObject.Device.UserAuth.CTrackInfo
        Dim trackInfoV20Collection As New DataObject.Device.UserAuth.CTrackInfoCollection
        '+++++++++++++++++++++++++++v4 template信息
        Dim trackInfoV50 As New DataObjectV50.Device.UserAuth.CTrackInfo

        For Each _template As Plugin.InterfaceDefine.Template.CTrackSettingTemplate In m_Template.TrackTemplateList
            If _template.IsDefault = True Then
                'v2のデータをv3に変換
                trackInfoV20 = _template.Template
                trackInfoV30 = DataConvertV30.UnityToUnity.V20toV30.UserAuth.CTrack.ConvertItem(trackInfoV20, trackInfoV30)
                m_TrackInfo = CTrackConvert.v30ToV30B(trackInfoV30)
                Exit For
            End If
        Next

        ' The V50 entry is picked with the older list's DefaultIndex, so the two template lists
        ' are read in parallel by position.
        trackInfoV50 = m_Template.TrackTemplateListV50.Item(m_Template.TrackTemplateList.DefaultIndex).Template
        m_TrackInfoV50 = m_TrackInfo.Copy

        ' The plain flags and the "2" flags of the copy both take the V50 template's "2" values,
        ' so each pair ends up holding the same value.
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableCopy = trackInfoV50.TrackSetting.FunctionLimit.EnableCopy2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableFaxSend = trackInfoV50.TrackSetting.FunctionLimit.EnableFaxSend2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnablePrint = trackInfoV50.TrackSetting.FunctionLimit.EnablePrint2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnablePrintSend = trackInfoV50.TrackSetting.FunctionLimit.EnablePrintSend2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableScan = trackInfoV50.TrackSetting.FunctionLimit.EnableScan2

        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableCopy2 = trackInfoV50.TrackSetting.FunctionLimit.EnableCopy2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableFaxSend2 = trackInfoV50.TrackSetting.FunctionLimit.EnableFaxSend2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnablePrint2 = trackInfoV50.TrackSetting.FunctionLimit.EnablePrint2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnablePrintSend2 = trackInfoV50.TrackSetting.FunctionLimit.EnablePrintSend2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableScan2 = trackInfoV50.TrackSetting.FunctionLimit.EnableScan2

    End Sub

    ''' <summary>
    ''' Builds one row for each template: its number (with "*" marking the default), its name, the
    ''' older setting's summary, the V50 setting's summary, and the limits text. Index i reads both
    ''' template lists in step, then the first row is selected.
    ''' </summary>
    Private Sub updateList()
        Dim items As ArrayList = New ArrayList
        Dim objItem As ListViewItem
        Dim i As Integer
        Dim setting As Plugin.InterfaceDefine.Template.CTrackSettingTemplate
        '+++++++++++++++++++++++++++v4 template信息
        Dim settingV50 As Plugin.InterfaceDefine.Template.CTrackSettingTemplateV50
        For i = 0 To m_Template.TrackTemplateList.Count - 1
            setting = CType(m_Template.TrackTemplateList.Item(i), Plugin.InterfaceDefine.Template.CTrackSettingTemplate)
            '+++++++++++++++++++++++++++v4 template信息
            settingV50 = CType(m_Template.TrackTemplateListV50.Item(i), Plugin.InterfaceDefine.Template.CTrackSettingTemplateV50)
            If setting.IsDefault Then
                objItem = New ListViewItem((i + 1).ToString() & "*")
            Else
                objItem = New ListViewItem((i + 1).ToString())
            End If

            objItem.SubItems.Add(setting.TemplateName)
            objItem.SubItems.Add(CStringUtility.GetTrackPrintEnabled(setting.Template.TrackSetting))
            '+++++++++++++++++++++++++++v50追加
            objItem.SubItems.Add(CStringUtility.GetTrackPrintEnabled(settingV50.Template.TrackSetting))
            objItem.SubItems.Add(CStringUtility.GetLimitManage(setting.Template.TrackSetting.TotalPrint, setting.Template.TrackSetting.ColorPrint, setting.Template.TrackSetting.BwPrint))
            items.Add(objItem)
        Next

        Dim base As ListViewItem()
        ' The upper bound is Count - 1, so the array holds exactly Count items. With zero
        ' templates the bound is -1, which gives an empty array.
        ReDim base(items.Count - 1) ' 0基底なのに気をつけよう

        For i = 0 To items.Count - 1
            base(i) = CType(items(i), ListViewItem)
        Next i

        ' BeginUpdate and EndUpdate stop repainting while rows are added and the selection is
        ' reset, so the list redraws only once.
        ltvTemplte.BeginUpdate()

        ltvTemplte.Items.AddRange(base)
        Dim item As ListViewItem

        For Each item In ltvTemplte.Items
            item.Selected = False
            item.Focused = False
        Next

        ' Selecting row 0 and setting m_BeforeSelected to 0 gives forceSelect a valid row to fall
        ' back to.
        If ltvTemplte.Items.Count > 0 Then
            ltvTemplte.Items(0).Selected = True
            ltvTemplte.Items(0).Focused = True
            ltvTemplte.Items(0).EnsureVisible()
            m_BeforeSelected = 0
        End If

        ltvTemplte.EndUpdate()
    End Sub

    ''' <summary>The template list's columns.</summary>
    Private Sub initList()
        common.CTemplateListView.InitListView(ltvTemplte)
    End Sub

    ''' <summary>
    ''' The order matters: columns are set up before rows are added, and loadTemplate must fill
    ''' m_Template before updateList reads it.
    ''' </summary>
    Private Sub FSelectTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CUtil.InitFormStyle(Me)
        CResourceUtility.SetResource(Me, Me.ToolTip1)
        Me.initList()
        Me.loadTemplate()
        Me.updateList()
    End Sub

    ''' <summary>
    ''' With no row selected, nothing is applied and the result is No. Otherwise the selection is
    ''' converted first, so TrackInfo and TrackInfoV50 already hold it when the caller sees OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ltvTemplte.SelectedIndices.Count = 0 Then
            Me.DialogResult = DialogResult.No
        Else
            Me.doApplyTemplate()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Repeats getDefaultTemplate's conversion for the first selected row instead of the default
    ''' one. The row index is valid for both template lists because updateList added rows in list
    ''' order.
    ''' </summary>
    Private Sub doApplyTemplate()
        Dim trackInfoV30 As New DataObjectV30.Device.UserAuth.CTrackInfo
        Dim trackInfoV20 As DataObject.Device.UserAuth.CTrackInfo
        Dim trackInfoV20Collection As New DataObject.Device.UserAuth.CTrackInfoCollection
        trackInfoV20 = Me.m_Template.TrackTemplateList.Item(ltvTemplte.SelectedIndices(0)).Template
        trackInfoV30 = DataConvertV30.UnityToUnity.V20toV30.UserAuth.CTrack.ConvertItem(trackInfoV20, trackInfoV30)
        m_TrackInfo = CTrackConvert.v30ToV30B(trackInfoV30)

        '+++++++++++++++++++++++++++v4 template信息
        Dim trackInfoV50 As New DataObjectV50.Device.UserAuth.CTrackInfo
        trackInfoV50 = Me.m_Template.TrackTemplateListV50.Item(ltvTemplte.SelectedIndices(0)).Template
        m_TrackInfoV50 = m_TrackInfo.Copy

        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableCopy = trackInfoV50.TrackSetting.FunctionLimit.EnableCopy2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableFaxSend = trackInfoV50.TrackSetting.FunctionLimit.EnableFaxSend2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnablePrint = trackInfoV50.TrackSetting.FunctionLimit.EnablePrint2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnablePrintSend = trackInfoV50.TrackSetting.FunctionLimit.EnablePrintSend2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableScan = trackInfoV50.TrackSetting.FunctionLimit.EnableScan2

        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableCopy2 = trackInfoV50.TrackSetting.FunctionLimit.EnableCopy2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableFaxSend2 = trackInfoV50.TrackSetting.FunctionLimit.EnableFaxSend2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnablePrint2 = trackInfoV50.TrackSetting.FunctionLimit.EnablePrint2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnablePrintSend2 = trackInfoV50.TrackSetting.FunctionLimit.EnablePrintSend2
        m_TrackInfoV50.TrackSetting.FunctionLimit.EnableScan2 = trackInfoV50.TrackSetting.FunctionLimit.EnableScan2
    End Sub

    Private Sub ltvTemplte_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ltvTemplte.KeyUp
        Me.forceSelect()
    End Sub

    Private Sub ltvTemplte_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ltvTemplte.MouseUp
        Me.forceSelect()
    End Sub

    ''' <summary>
    ''' If a click or key press leaves nothing selected, the remembered row is selected again, reset
    ''' to 0 when it falls outside the current rows. If a row is selected, it is recorded instead.
    ''' For example, clicking empty space below the rows re-selects the previous row.
    ''' </summary>
    Private Sub forceSelect()
        If ltvTemplte.SelectedIndices.Count = 0 Then
            If m_BeforeSelected < 0 OrElse m_BeforeSelected > ltvTemplte.Items.Count - 1 Then
                m_BeforeSelected = 0
            End If
            If ltvTemplte.Items.Count > 0 Then
                ltvTemplte.Items(m_BeforeSelected).Selected = True
            End If
        Else
            m_BeforeSelected = ltvTemplte.SelectedIndices(0)
        End If
    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        ' The help file, navigator and keyword all come from HelpProvider1's settings for this
        ' form.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace, Me.HelpProvider1.GetHelpNavigator(Me), Me.HelpProvider1.GetHelpKeyword(Me))
    End Sub


#Region "「DataObjectV50.Device.UserAuth.CTrackInfo()」相關property"
    ''' <summary>
    ''' Holds a V30B track info whose function-limit flags come from the V50 template. It is set by
    ''' getDefaultTemplate and doApplyTemplate.
    ''' </summary>
    Private m_TrackInfoV50 As DataObjectV30B.Device.UserAuth.CTrackInfo

    Public Property TrackInfoV50() As DataObjectV30B.Device.UserAuth.CTrackInfo
        Get
            Return m_TrackInfoV50
        End Get
        Set(ByVal value As DataObjectV30B.Device.UserAuth.CTrackInfo)
            m_TrackInfoV50 = value
        End Set
    End Property

    Private m_TemplateV50 As Plugin.InterfaceDefine.Template.CTemplate

    '用户模板是否自动应用？
    Public ReadOnly Property V50TemplateAutoApply() As Boolean
        Get
            ' Reads the template's user auto-apply flag, which is different from the track flag
            ' used by TemplateAutoApply. Returns False before any template is loaded.
            If m_TemplateV50 Is Nothing Then
                Return False
            Else
                Return m_TemplateV50.UserTemplateAutoApply
            End If
        End Get
    End Property

#End Region

End Class
End Namespace
