' Presents the send group as a choice between a scan and a fax radio button and converts it to and
' from the strings "Scan" and "Fax". ObjectToGUI checks the matching button, GUIToObject reads the
' buttons back, and each button's CheckedChanged handler raises SendGroupChanged with the matching
' enum value when that button becomes checked. Because setting Checked in ObjectToGUI also fires
' CheckedChanged, loading a value raises the event whenever it changes the selection.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSelectSendGroup

    ''' <summary>
    ''' Listeners receive the enum value, not the string form used by ObjectToGUI and GUIToObject.
    ''' </summary>
    Public Delegate Sub SendGroupEventHandler(ByVal sendGroupType As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.SendGroupType)

    Public Event SendGroupChanged As SendGroupEventHandler

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Public Sub ObjectToGUI(ByVal strSendGroup As String)

        ' Any other string matches no case and leaves both buttons as they were.
        Select Case strSendGroup

            'スキャナー
            Case "Scan"
                rdoScanGroup_Acs.Checked = True
                rdoFaxGroup_Acs.Checked = False

            'FAX
            Case "Fax"
                ' When scan was checked, unchecking it raises its CheckedChanged with Checked
                ' False, which DoCheckChangedEvent ignores; checking fax then raises
                ' SendGroupChanged(Fax).
                rdoScanGroup_Acs.Checked = False
                rdoFaxGroup_Acs.Checked = True


        End Select

    End Sub

    Public Sub GUIToObject(ByRef strSendGroup As String)

        ' Anything other than a checked scan button yields "Fax", so with neither button checked
        ' the result is still "Fax".
        If rdoScanGroup_Acs.Checked = True Then
            strSendGroup = "Scan"
        Else
            strSendGroup = "Fax"
        End If

    End Sub

    Public Sub InitControl(ByRef objToolTip As System.Windows.Forms.ToolTip)

        ' Both buttons are set up against the same ToolTip instance passed in by the caller.
        Call CRadioButton.InitControl(rdoScanGroup_Acs, objToolTip)            '送信グループ（スキャナ）
        Call CRadioButton.InitControl(rdoFaxGroup_Acs, objToolTip)             '送信グループ（ファクス）

    End Sub

    '//////////////////////////////////////////////////////////////////////////
    '   機能   : SendGroupChangedEvent呼び出し
    '   注意   : None
    '//////////////////////////////////////////////////////////////////////////
    Private Sub DoCheckChangedEvent(ByVal blnChecked As Boolean, ByVal objSendGroupType As CEnumDefine.SendGroupType)

        ' Switching buttons fires CheckedChanged on both; only the one turning on passes True, so
        ' listeners get one event per switch.
        If blnChecked = True Then
            RaiseEvent SendGroupChanged(objSendGroupType)
        End If

    End Sub

    '//////////////////////////////////////////////////////////////////////////
    '   機能   : ファクスグループのチェックが変更された場合
    '   備考   : None
    '//////////////////////////////////////////////////////////////////////////
    Private Sub rdoFaxGroup_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFaxGroup_Acs.CheckedChanged

        Call DoCheckChangedEvent(rdoFaxGroup_Acs.Checked, CEnumDefine.SendGroupType.Fax)
    End Sub

    '//////////////////////////////////////////////////////////////////////////
    '   機能   : スキャナグループのチェックが変更された場合
    '   備考   : None
    '//////////////////////////////////////////////////////////////////////////
    Private Sub rdoScanGroup_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoScanGroup_Acs.CheckedChanged

        Call DoCheckChangedEvent(rdoScanGroup_Acs.Checked, CEnumDefine.SendGroupType.Scan)
    End Sub

    '//////////////////////////////////////////////////////////////////////////
    '   プロパティ   : スキャナーグループの使用可能／不可能
    '   備考   : None
    '//////////////////////////////////////////////////////////////////////////
    Public Property ScanGroupEnabled() As Boolean
        Get
            Return rdoScanGroup_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            ' Passes straight through to the button; a disabled button can still be checked
            ' through ObjectToGUI.
            rdoScanGroup_Acs.Enabled = value
        End Set
    End Property

    '//////////////////////////////////////////////////////////////////////////
    '   プロパティ   : ファックスグループの使用可能／不可能
    '   備考   : None
    '//////////////////////////////////////////////////////////////////////////
    Public Property FaxGroupEnabled() As Boolean
        Get
            Return rdoFaxGroup_Acs.Enabled
        End Get
        Set(ByVal value As Boolean)
            rdoFaxGroup_Acs.Enabled = value
        End Set
    End Property

End Class
End Namespace
