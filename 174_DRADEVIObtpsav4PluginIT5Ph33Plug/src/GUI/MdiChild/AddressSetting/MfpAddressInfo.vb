' Counts the address book's speed dial, group and program key entries in the device data and shows
' two numbers for each kind: how many are registered and how many are in error. The constructor
' puts the nine labels into one docked group box and styles the form. It then fills the labels at
' once through DispData, which can be called again later to refresh them. ShowCount formats each
' pair of labels from the same two resource texts.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' The address book's root page: how many speed dials, groups and program keys are
    ''' registered and how many are in error.
    ''' </summary>
    Public Class MfpAddressInfo
        Inherits AbstractMfpView

        Friend ToolTip1 As New ToolTip
        Friend grpMain As New GroupBox With {.Name = "grpMain", .Dock = DockStyle.Top, .Height = 130}
        Friend lblTitleAbbr As New Label With {.Name = "lblTitleAbbr", .Left = 16, .Top = 24, .AutoSize = True}
        Friend lblTitleGroup As New Label With {.Name = "lblTitleGroup", .Left = 16, .Top = 56, .AutoSize = True}
        Friend lblTitleProgram As New Label With {.Name = "lblTitleProgram", .Left = 16, .Top = 88, .AutoSize = True}
        Friend lblEntryAbbr As New Label With {.Left = 200, .Top = 24, .AutoSize = True}
        Friend lblEntryGroup As New Label With {.Left = 200, .Top = 56, .AutoSize = True}
        Friend lblEntryProgram As New Label With {.Left = 200, .Top = 88, .AutoSize = True}
        Friend lblErrorAbbr As New Label With {.Left = 320, .Top = 24, .AutoSize = True}
        Friend lblErrorGroup As New Label With {.Left = 320, .Top = 56, .AutoSize = True}
        Friend lblErrorProgram As New Label With {.Left = 320, .Top = 88, .AutoSize = True}

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV67.CDevice, ByVal _ParameterInfo As CParameterInfo)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            grpMain.Controls.AddRange(New Control() {lblTitleAbbr, lblTitleGroup, lblTitleProgram, lblEntryAbbr, lblEntryGroup, lblEntryProgram, lblErrorAbbr, lblErrorGroup, lblErrorProgram})
            Me.Controls.Add(grpMain)
            CFormUtility.SetControlStyle(Me, ToolTip1)
            ' Filling the counts here means the page shows figures as soon as it is built, with no
            ' separate load step.
            DispData()
        End Sub

        ''' <summary>
        ''' Counts the entries and errors again from the device data (registered, in error).
        ''' </summary>
        Public Sub DispData()
            ' The same three variables go to each DataCount call in turn, so each ShowCount has to
            ' run before the next count overwrites them; intEmpty is filled but never displayed.
            Dim intEntry, intEmpty, intError As Integer
            With m_DeviceInfo.DeviceData.Address
                Utility.CAbbr.DataCount(.AbbrCollection, intEntry, intEmpty, intError)
                ShowCount(lblEntryAbbr, lblErrorAbbr, intEntry, intError)
                Utility.CGroupAbbr.DataCount(.GroupAbbrCollection, intEntry, intEmpty, intError)
                ShowCount(lblEntryGroup, lblErrorGroup, intEntry, intError)
                Utility.CProgramKey.DataCount(.ProgramKeyCollection, intEntry, intEmpty, intError)
                ShowCount(lblEntryProgram, lblErrorProgram, intEntry, intError)
            End With
        End Sub

        Private Shared Sub ShowCount(ByVal lblEntry As Label, ByVal lblError As Label, ByVal intEntry As Integer, ByVal intError As Integer)
            ' The resource text is used as a format string with the count as its {0} argument; for
            ' a text such as "{0} entries" and a count of 12, the label reads "12 entries".
            lblEntry.Text = String.Format(CResource.GetResource("Message_EntryCount", "", ""), intEntry)
            lblError.Text = String.Format(CResource.GetResource("Message_ErrorCount", "", ""), intError)
        End Sub

    End Class
End Namespace
