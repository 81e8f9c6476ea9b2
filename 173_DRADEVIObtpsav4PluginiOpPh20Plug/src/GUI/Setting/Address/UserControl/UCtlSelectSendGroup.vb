' A user control with two radio buttons that choose between the Scan and Fax send groups.
' ObjectToGUI and GUIToObject convert between the buttons and the strings "Scan" and "Fax".
' SendGroupChanged reports the newly checked button as a SendGroupType value. The two properties
' switch each button's Enabled state without touching which one is checked.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectSendGroup

#Region "New"

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

#Region "パブリックメソッド"

    ''' <summary>
    ''' Any other string matches no case and leaves both buttons unchanged.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal strSendGroup As String)
        Select Case strSendGroup
            Case "Scan"
                rdoScanGroup_Acs.Checked = True
                rdoFaxGroup_Acs.Checked = False
            Case "Fax"
                rdoScanGroup_Acs.Checked = False
                rdoFaxGroup_Acs.Checked = True
        End Select
    End Sub

    Public Sub GUIToObject(ByRef strSendGroup As String)
        ' Returns "Fax" whenever Scan is not checked, including when neither button is checked.
        If rdoScanGroup_Acs.Checked Then
            strSendGroup = "Scan"
        Else
            strSendGroup = "Fax"
        End If
    End Sub

#End Region

#Region "初期表示"

    Public Sub InitControl(ByRef objToolTip As ToolTip)
        CRadioButton.InitControl(rdoScanGroup_Acs, objToolTip)
        CRadioButton.InitControl(rdoFaxGroup_Acs, objToolTip)
    End Sub

#End Region

#Region "私有メソッド"

    ''' <summary>
    ''' When the check moves, both buttons raise CheckedChanged; only the newly checked one passes
    ''' True, so one SendGroupChanged goes out per switch, including switches made by ObjectToGUI.
    ''' </summary>
    Private Sub DoCheckChangedEvent(ByVal blnChecked As Boolean, ByVal objSendGroupType As CEnumDefine.SendGroupType)
        If blnChecked Then
            RaiseEvent SendGroupChanged(objSendGroupType)
        End If
    End Sub

#End Region

#Region "イベント"

    Private Sub rdoFaxGroup_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFaxGroup_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoFaxGroup_Acs.Checked, CEnumDefine.SendGroupType.Fax)
    End Sub

    Private Sub rdoScanGroup_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoScanGroup_Acs.CheckedChanged
        Call DoCheckChangedEvent(rdoScanGroup_Acs.Checked, CEnumDefine.SendGroupType.Scan)

    End Sub

    Public Delegate Sub SendGroupEventHandler(ByVal sendGroupType As CEnumDefine.SendGroupType)

    Public Event SendGroupChanged As SendGroupEventHandler

#End Region

#Region "プロパティ"

    Public Property ScanGroupEnabled() As Boolean
        Get
            Return rdoScanGroup_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            rdoScanGroup_Acs.Enabled = Value
        End Set
    End Property

    Public Property FaxGroupEnabled() As Boolean
        Get
            Return rdoFaxGroup_Acs.Enabled
        End Get
        Set(ByVal Value As Boolean)
            rdoFaxGroup_Acs.Enabled = Value
        End Set
    End Property

#End Region

End Class
End Namespace
