' Holds a fax destination choice, FAX or SipFax, and a target model choice, Color or Monochrome,
' and mirrors both onto radio buttons. The SendMode and DeviceType setters store the value into
' the fields and then push it onto the radios, while each radio's CheckedChanged handler reads the
' radios back into the fields. The enable rule runs after either path, so the model group can be
' used only while SipFax is checked.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Namespace GUI.Main.Controls
Public Class FFaxOptionSetting
    Private myParameterInfo As CParameterInfo
    ''' <summary>
    ''' Starts as FAX, so the model group opens disabled unless SendMode is set to another value.
    ''' </summary>
    Private mySendMode As SendModeType = SendModeType.FAX
    Private myDeviceType As TargetModelType = TargetModelType.Monochrome

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_ParameterInfo">PlugIn設定パラメータ</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal _ParameterInfo As CParameterInfo)
        ' The controls must exist first, because myInit and both property setters read and check
        ' the radios.
        Me.InitializeComponent()
        Me.myInit(_ParameterInfo)
    End Sub

    ''' <summary>
    ''' 送信先区分
    ''' </summary>
    ''' <value></value>
    ''' <remarks>
    ''' </remarks>
    Public Property SendMode() As SendModeType
        Get
            SendMode = mySendMode
        End Get
        Set(ByVal Value As SendModeType)
            ' Stores the value and shows it on the radio buttons.
            mySendMode = Value
            ' Checking a radio here raises its CheckedChanged handler, which runs updateData and
            ' writes the field back from the radios.
            Me.updateDisplay()
            Me.updateEnableDisable()
        End Set
    End Property

    ''' <summary>
    ''' 送信先機種
    ''' </summary>
    ''' <value></value>
    ''' <remarks>
    ''' </remarks>
    Public Property DeviceType() As TargetModelType
        Get
            DeviceType = myDeviceType
        End Get
        Set(ByVal Value As TargetModelType)
            myDeviceType = Value
            Me.updateDisplay()
            Me.updateEnableDisable()
        End Set
    End Property

    Private Sub myInit(ByVal _ParameterInfo As CParameterInfo)
        'パラメータをコピー
        Me.myParameterInfo = _ParameterInfo

        'Form基本設定
        CFormUtility.SetFormStyle(Me, CFormUtility.FormSizeType.Size_480_360, _
                                  Me.btnOK, Me.btnCancel, Nothing, _
                                  Me.ToolTip1, Me.HelpProvider1, _
                                  Me.myParameterInfo.HelpFolderPath, True, False, True)

        ' Shows the default FAX and Monochrome values, so a new dialog opens with rdoFax_Acs and
        ' rdoDeviceTypeMono_Acs checked.
        Me.updateDisplay()
        Me.updateEnableDisable()
    End Sub

    ''' <summary>
    ''' Only sets radios to checked; any radio that is not chosen is left as it is.
    ''' </summary>
    Private Sub updateDisplay()
        '送信先区分
        If Me.mySendMode = SendModeType.FAX Then
            Me.rdoFax_Acs.Checked = True
        Else
            Me.rdoSipFax_Acs.Checked = True
        End If

        '送信先機種
        If Me.myDeviceType = TargetModelType.Color Then
            Me.rdoDeviceTypeColor_Acs.Checked = True
        Else
            Me.rdoDeviceTypeMono_Acs.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Disabling the group leaves myDeviceType unchanged, so the model choice is kept while FAX is
    ''' selected.
    ''' </summary>
    Private Sub updateEnableDisable()
        If Me.rdoFax_Acs.Checked Then
            Me.grpDeviceTypeSelect.Enabled = False
        Else
            Me.grpDeviceTypeSelect.Enabled = True
        End If
    End Sub

    Private Sub rdoFax_Acs_CheckedChanged( _
          ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoFax_Acs.CheckedChanged
        Me.updateData()
        Me.updateEnableDisable()
    End Sub
    Private Sub rdoSipFax_Acs_CheckedChanged( _
          ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSipFax_Acs.CheckedChanged
        Me.updateData()
        Me.updateEnableDisable()
    End Sub
    ''' <summary>
    ''' The mono radio has no handler, so this handler is the one that records a change between
    ''' Color and Monochrome.
    ''' </summary>
    Private Sub rdoDeviceTypeColor_Acs_CheckedChanged( _
          ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDeviceTypeColor_Acs.CheckedChanged
        Me.updateData()
        Me.updateEnableDisable()
    End Sub
    Private Sub updateData()
        If Me.rdoFax_Acs.Checked Then
            Me.mySendMode = SendModeType.FAX
        Else
            Me.mySendMode = SendModeType.SipFax
        End If

        ' Every state other than Color checked maps to Monochrome, so a mono radio and no checked
        ' radio give the same result.
        If Me.rdoDeviceTypeColor_Acs.Checked Then
            Me.myDeviceType = TargetModelType.Color
        Else
            '２値or多値
            Me.myDeviceType = TargetModelType.Monochrome
        End If

    End Sub

    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
        'Help表示
        CFormUtility.DoShowHelp(Me, Me.HelpProvider1)
    End Sub

End Class
End Namespace
