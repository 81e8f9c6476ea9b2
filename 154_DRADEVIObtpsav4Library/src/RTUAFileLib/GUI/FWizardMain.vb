' Hosts a wizard whose pages are IWizardPanel user controls shown one at a time inside
' pnlClient_No. Back and Next move m_CurrentPage, and showPanel swaps in that page, applies its
' resources and then calls its LoadData. The page list holds a single SelectRecordPanel, and the
' Read button sits over Next to finish the wizard. Read asks the panel to SetData, keeps its
' GetImportCardData result for GetImportData, and closes with OK. ReadedFileData and DataLength
' are plain stored values exposed through IWizardMain, and Cancel ends the dialog with
' DialogResult Cancel.
Option Explicit On
Option Strict On

Imports System.Collections
Imports System.Collections.Specialized
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Library.RTUAFileLib.Utility

Namespace RTUAFileLib.GUI
    ''' ======================================================================
    ''' <summary>
    ''' [N :FWizardMain.vb]
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ======================================================================
    Public Class FWizardMain
        Implements IWizardMain

        'Rm݂̃XgA
        Private m_PanelList As IWizardPanelCollection
        'Rm݂̃^Cgo[p^CgXgA
        Private m_TitleList As StringCollection

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' sR[h̓t@Cf[^i[ϐ
        ''' </summary>
        ''' <remarks></remarks>
        Private _readedFileData As System.Collections.Generic.List(Of Data.UserData)

        ' ''' <summary>
        ' ''' sR[hf[^ܐUϐ
        ' ''' </summary>
        ' ''' <remarks></remarks>
        Private _resultImportData As System.Collections.Generic.List(Of Data.UserData)

#Region "End Property vƥԥ"

        ''' <summary>
        ''' sR[h̓t@Cf[^i[ϐ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReadedFileData() As System.Collections.Generic.List(Of Data.UserData) Implements IWizardMain.ReadedFileData
            Get
                ' Returns the same list instance the caller assigned, not a copy, so changes made
                ' through either side are shared.
                Return _readedFileData
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of Data.UserData))
                _readedFileData = value
            End Set
        End Property

        ' ''' <summary>
        ' ''' sR[hf[^ܐUԂv
        ' ''' </summary>
        ' ''' <value></value>
        ' ''' <returns></returns>
        ' ''' <remarks></remarks>
        Public ReadOnly Property GetImportData() As System.Collections.Generic.List(Of Data.UserData)
            Get
                ' Stays Nothing until the Read button has run, so a caller should read it only
                ' after the dialog returns OK.
                Return _resultImportData
            End Get
        End Property

        ''' <summary>
        ''' ?̃hcԂv
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property RegisteredCardDataList() As System.Collections.Specialized.StringCollection Implements IWizardMain.RegisteredCardDataList
            Get
                ' Hands out the field itself, so callers share one collection, which is Nothing if
                ' the field was never assigned.
                Return Me.m_RegisteredCardDataList
            End Get
        End Property

        ''' <summary>
        ''' ?̂si̓[h[U[mԂv
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property RegisteredUserNameList() As System.Collections.Specialized.StringCollection Implements IWizardMain.RegisteredUserNameList
            Get
                ' Like RegisteredCardDataList, this returns the field's own instance or Nothing.
                Return Me.m_RegisteredUserNameList
            End Get
        End Property

        'Rm݂̃y[
        Private m_CurrentPage As Integer = 0

        'ԗp̃f[^
        Private m_RegisteredUserList(,) As String
        'ԗpUm݂̃X[hf[^
        Private m_RegisteredUserNameList As StringCollection
        'ԗp?hcf[^Xg
        Private m_RegisteredCardDataList As StringCollection

        ''' <summary>
        ''' Holds whatever the caller stores through DataLength; it starts at 0.
        ''' </summary>
        Private m_DataLength As Integer

        ''' <summary>
        ''' X}[gJ[h f[^
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DataLength() As Integer Implements IWizardMain.DataLength
            Get
                Return Me.m_DataLength
            End Get
            Set(ByVal value As Integer)
                Me.m_DataLength = value
            End Set
        End Property

#End Region

#Region "PropertyAʂ"
        ''' <summary>
        '''߂{^擾
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property WizrardBackButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardBackButton
            Get
                ' Returns the form's own button instance, so setting Enabled or Visible through
                ' this property acts on the button the user sees.
                Return btnBack_Acs
            End Get
        End Property

        ''' <summary>
        ''' LZ{^
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property WizrardCancelButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardCancelButton
            Get
                Return btnCancel
            End Get
        End Property

        ''' <summary>
        ''' ɐi{^
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property WizrardNextButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardNextButton
            Get
                Return btnNext_Acs
            End Get
        End Property

        ''' <summary>
        ''' ǂݍ݃{^擾
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property WizrardReadButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardReadButton
            Get
                Return Me.btnRead_Acs
            End Get
        End Property
#End Region

        ''' <summary>
        ''' sA[^
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub FWizardMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' {݂̃R[hŃpt[ȃ[ƂĎg悤ɂ
            FormUtility.SetCommonFormStyle(Me, Me.ToolTip1)
            'R[pl[gJ ?ҕKv?
            FormUtility.AddColonMark(Controls, Nothing)

            'default help namespace
            HelpProvider1.HelpNamespace = RTUAFileLibConst.HELP_FOLDER

            'Rx[XNX?Ԗڂ̃Rm̃X g
            Me.initPanelList()

            'XgłŏɕKvȃRm\
            Me.showPanel()

            ' Puts Read exactly where Next is, so the final action appears in the slot where the
            ' user expects Next.
            Me.btnRead_Acs.Location = Me.btnNext_Acs.Location
            'default help namespace
            Me.HelpProvider1.HelpNamespace = RTUAFileLibConst.HELP_FOLDER
            'CX^XXeվX
            Dim usWiz As UserControl = New System.Windows.Forms.UserControl
            ' By now showPanel has already placed page 0 in the panel host. The cast succeeds
            ' because initPanelList put a SelectRecordPanel at index 0, and it would throw
            ' InvalidCastException for any other page type.
            Dim sRecord As SelectRecordPanel = CType(Me.m_PanelList(Me.m_CurrentPage), SelectRecordPanel)
            usWiz = sRecord
            ' The panel is already a child from showPanel, so this adds back the same instance
            ' rather than creating a second one.
            pnlClient_No.Controls.Add(usWiz)
            'ŏ̉ʂ́ߖ͓sɂ
            btnBack_Acs.Enabled = False
            'ŏ̉ʂ́A1/1
            Me.Text = String.Format(Me.Text, 1 & "/" & 1)
        End Sub

        ''' <summary>
        ''' ړRm̃X g
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub initPanelList()
            ' Built fresh on each Load, so page indexes always start at 0 to match the default
            ' m_CurrentPage.
            Me.m_PanelList = New IWizardPanelCollection
            Me.m_TitleList = New StringCollection

            Dim wizpanel As SelectRecordPanel = New SelectRecordPanel
            ' This one Add makes the list hold exactly one page, whose index 0 is the first page
            ' shown.
            Me.m_PanelList.Add(wizpanel)

            Dim item As IWizardPanel
            For Each item In Me.m_PanelList
                ' Every page starts hidden; showPanel later makes only the current one visible.
                CType(item, System.Windows.Forms.Control).Visible = False
            Next
        End Sub

        ''' <summary>
        ''' ݂̃y[ ba
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub showPanel()
            'ݕ\ׂ?MNokNȃpl擾
            Dim item As UserControl = CType(Me.m_PanelList(Me.m_CurrentPage), UserControl)

            ' Hides the outgoing page before it is removed.
            Dim i As Integer
            For i = 0 To Me.pnlClient_No.Controls.Count - 1
                Me.pnlClient_No.Controls.Item(i).Visible = False
            Next

            If Me.pnlClient_No.Controls.Count > 0 Then
                ' Clear detaches the old page without disposing it, so it can still be shown again
                ' through m_PanelList.
                Me.pnlClient_No.Controls.Clear()
            End If

            'pnlClient보
            Me.pnlClient_No.Controls.Add(item)
            'Rҍs\
            item.Visible = True

            ' The resource key is the form's namespace plus the panel's Name. A panel named
            ' SelectRecordPanel gives
            ' "DRADEVIO.bt.psa.v4.Library.RTUAFileLib.GUI.SelectRecordPanel". Resources are
            ' applied before LoadData runs.
            Utility.FormUtility.SetChildPanelControlResource(item, Me.GetType().Namespace + "." + item.Name, Me.ToolTip1)

            'fo[N͏
            CType(item, IWizardPanel).LoadData()

        End Sub

        ''' <summary>
        ''' ɐi{^
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
            ' Guards the upper bound. With one page, 0 + 1 < 1 is false, so Next leaves the page
            ' unchanged.
            If Me.m_CurrentPage + 1 < Me.m_PanelList.Count Then
                Me.m_CurrentPage = Me.m_CurrentPage + 1
                Me.showPanel()
            End If
        End Sub

        ''' <summary>
        ''' 鍐߂{^
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
            ' Guards the lower bound, so Back on page 0 does nothing; Load also disables Back at
            ' the start.
            If Me.m_CurrentPage > 0 Then
                Me.m_CurrentPage = Me.m_CurrentPage - 1
                Me.showPanel()
            End If
        End Sub

        ''' <summary>
        ''' ǂݍ݃{^
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnRead_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRead_Acs.Click
            'CXgf[^
            Dim item As UserControl = CType(Me.m_PanelList(Me.m_CurrentPage), UserControl)
            ' Assumes the current page is the SelectRecordPanel, which holds while the list has
            ' only that one page.
            Dim panel As SelectRecordPanel = CType(item, SelectRecordPanel)
            ' SetData is called before GetImportCardData is read, and the list then returned
            ' becomes what GetImportData exposes.
            panel.SetData()

            Me._resultImportData = panel.GetImportCardData

            'ʏI
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' DialogResult is set before Close, so a caller using ShowDialog receives OK.
            Me.Close()
        End Sub

        ''' <summary>
        ''' LZ{^
        ''' </summary>
        ''' <param name="sender"></param>
        ''' <param name="e"></param>
        ''' <remarks></remarks>
        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            ' sLZADtO[̖߂l܂QƂȂB
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End Sub

    End Class
End Namespace
