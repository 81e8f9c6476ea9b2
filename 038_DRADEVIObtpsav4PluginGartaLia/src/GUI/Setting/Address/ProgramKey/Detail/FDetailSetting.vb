' The build symbol picks the plug-in library and the device-data version that MfpData stands for;
' with none defined it is GartaLia with DataObjectV42. FDetailSetting is one on/off dialog, and
' each subclass says which flag of the program key its check box stands for. Load copies that flag
' of EditProgramKey into the check box, and OK writes the check box back into the same key. The
' caller must set EditProgramKey before showing the dialog, and the key is changed in place, not
' copied.
#If IOPPH20PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV34
#ElseIf GSMIOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#ElseIf IOPPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV40
#ElseIf AMRPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV41
#ElseIf IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#ElseIf ICARUSPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV65
#ElseIf PELMEDOR Then
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV62
#ElseIf DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#ElseIf IT5PH33PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV67
#ElseIf MITALIOPLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV42
#End If

Namespace GUI.Setting.Address.ProgramKey.Detail
    ''' <summary>
    ''' The base of a program key's detail dialogs (scan, communication): whether the key carries
    ''' its own settings of that kind. OK keeps the choice in EditProgramKey.
    ''' </summary>
    Public MustInherit Class FDetailSetting
        Inherits Form

        Friend ToolTip1 As New ToolTip
        Friend chkEnable_Acs As New CheckBox With {.Name = "chkEnable_Acs", .Left = 12, .Top = 16, .Width = 360}
        ''' <summary>
        ''' OK has no DialogResult of its own, so the dialog closes only when the handler sets it;
        ''' Cancel closes through its DialogResult without touching the key.
        ''' </summary>
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Left = 188, .Top = 56, .Width = 88}
        Friend btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Left = 284, .Top = 56, .Width = 88, .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' Must be set before Load: with Nothing, the subclasses' accessors throw a
        ''' NullReferenceException.
        ''' </summary>
        Public Property EditProgramKey() As MfpData.Device.Address.CProgramKey
        Public Property OriginalProgramKey() As MfpData.Device.Address.CProgramKey

        ''' <summary>
        ''' The title serves both as the window caption and as the check box text.
        ''' </summary>
        Protected Sub New(ByVal objOwner As Form, ByVal strTitle As String)
            Me.Owner = objOwner
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            ' Sized to the fixed control positions: Cancel ends at 372 of the 384 width.
            Me.ClientSize = New Drawing.Size(384, 96)
            Me.Controls.AddRange(New Control() {chkEnable_Acs, btnOK, btnCancel})
            Me.AcceptButton = btnOK
            Me.CancelButton = btnCancel
            Me.Text = strTitle
            chkEnable_Acs.Text = strTitle
        End Sub

        ''' <summary>The key's switch of this kind of settings.</summary>
        Protected MustOverride Property IsEnable(ByVal objProgramKey As MfpData.Device.Address.CProgramKey) As Boolean

        Private Sub FDetailSetting_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            ' Style is applied at Load, after the subclass constructor has set Name.
            CFormUtility.SetControlStyle(Me, ToolTip1)
            chkEnable_Acs.Checked = IsEnable(EditProgramKey)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            ' Writes into the object the caller handed in, so the change is there even before the
            ' caller reads the dialog result.
            IsEnable(EditProgramKey) = chkEnable_Acs.Checked
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class

    ''' <summary>The scan settings of a program key.</summary>
    Public Class FScanSetting
        Inherits FDetailSetting

        Public Sub New(ByVal objOwner As Form, ByVal objParameterInfo As CParameterInfo, ByVal objDeviceInfo As MfpData.CDevice)
            ' The resource text of the scan settings column titles both the window and the check
            ' box.
            MyBase.New(objOwner, CResource.GetResource("ListColumn_ScanSetting", "", ""))
            Me.Name = "FScanSetting"
        End Sub

        ''' <summary>
        ''' Reads and writes only IsEnableScanSetting; the key's other settings are untouched.
        ''' </summary>
        Protected Overrides Property IsEnable(ByVal objProgramKey As MfpData.Device.Address.CProgramKey) As Boolean
            Get
                Return objProgramKey.IsEnableScanSetting
            End Get
            Set(ByVal value As Boolean)
                objProgramKey.IsEnableScanSetting = value
            End Set
        End Property
    End Class

    ''' <summary>The communication settings of a program key.</summary>
    Public Class FCommunicationSetting
        Inherits FDetailSetting

        Public Sub New(ByVal objOwner As Form, ByVal objParameterInfo As CParameterInfo, ByVal objDeviceInfo As MfpData.CDevice)
            ' The resource text of the communication settings column titles both the window and
            ' the check box.
            MyBase.New(objOwner, CResource.GetResource("ListColumn_CommunicationSetting", "", ""))
            Me.Name = "FCommunicationSetting"
        End Sub

        ''' <summary>
        ''' Reads and writes only IsEnableCommunicationSetting; the key's other settings are
        ''' untouched.
        ''' </summary>
        Protected Overrides Property IsEnable(ByVal objProgramKey As MfpData.Device.Address.CProgramKey) As Boolean
            Get
                Return objProgramKey.IsEnableCommunicationSetting
            End Get
            Set(ByVal value As Boolean)
                objProgramKey.IsEnableCommunicationSetting = value
            End Set
        End Property
    End Class
End Namespace
