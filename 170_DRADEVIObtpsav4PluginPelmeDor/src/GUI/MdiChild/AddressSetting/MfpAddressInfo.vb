' Shows how many speed dial, group and program key entries are registered in the device's address
' book, and how many of each are in error. The constructor places nine labels in one group box
' docked to the top, styles the form, and fills the labels once through DispData. Callers can call
' DispData again to recount. Each row's entry count comes from the matching Utility DataCount
' call. Its error count is the number of items whose IsError is true.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Namespace GUI.MdiChild.AddressSetting
    ''' <summary>
    ''' The address book's root page: how many speed dials, groups and program keys are
    ''' registered and how many are in error.
    ''' </summary>
    Public Class MfpAddressInfo
        Inherits AbstractMfpView

        Friend ToolTip1 As New ToolTip
        Friend grpMain As New GroupBox With {.Dock = DockStyle.Top, .Height = 130}
        Friend lblTitleAbbr As New Label With {.Left = 16, .Top = 24, .AutoSize = True}
        Friend lblTitleGroup As New Label With {.Left = 16, .Top = 56, .AutoSize = True}
        Friend lblTitleProgram As New Label With {.Left = 16, .Top = 88, .AutoSize = True}
        Friend lblEntryAbbr As New Label With {.Left = 200, .Top = 24, .AutoSize = True}
        Friend lblEntryGroup As New Label With {.Left = 200, .Top = 56, .AutoSize = True}
        Friend lblEntryProgram As New Label With {.Left = 200, .Top = 88, .AutoSize = True}
        Friend lblErrorAbbr As New Label With {.Left = 320, .Top = 24, .AutoSize = True}
        Friend lblErrorGroup As New Label With {.Left = 320, .Top = 56, .AutoSize = True}
        Friend lblErrorProgram As New Label With {.Left = 320, .Top = 88, .AutoSize = True}

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV62.CDevice, ByVal _ParameterInfo As CParameterInfo)
            ' The base constructor stores the three objects first, so m_DeviceInfo is already set
            ' when DispData reads it at the end of this constructor.
            MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
            grpMain.Name = "grpMain"
            ' Labels are placed by Left and Top: titles at x 16, entry counts at x 200 and error
            ' counts at x 320. The three rows sit at y 24, 56 and 88.
            For Each lbl As Label In New Label() {lblTitleAbbr, lblTitleGroup, lblTitleProgram, lblEntryAbbr, lblEntryGroup, lblEntryProgram, lblErrorAbbr, lblErrorGroup, lblErrorProgram}
                grpMain.Controls.Add(lbl)
            Next
            lblTitleAbbr.Name = "lblTitleAbbr" : lblTitleGroup.Name = "lblTitleGroup" : lblTitleProgram.Name = "lblTitleProgram"
            Me.Controls.Add(grpMain)
            CFormUtility.SetControlStyle(Me, ToolTip1)
            DispData()
        End Sub

        ''' <summary>
        ''' Counts the entries and errors again from the device data.
        ''' </summary>
        Public Sub DispData()
            ' The same variables are passed to each DataCount call, so each row uses the entry
            ' count of the collection counted just before it.
            Dim intEntry, intEmpty, intError As Integer
            With m_DeviceInfo.DeviceData.Address
                Utility.CAbbr.DataCount(.AbbrCollection, intEntry, intEmpty, intError)
                ' Cast(Of CAbbr) throws InvalidCastException if the collection holds another type.
                ' Count then tallies the items whose IsError is true; for example, 3 erroneous
                ' speed dials out of 40 show 3.
                ShowCount(lblEntryAbbr, lblErrorAbbr, intEntry, .AbbrCollection.Cast(Of DataObjectV62.Device.Address.CAbbr).Count(Function(x) x.IsError()))
                Utility.CGroupAbbr.DataCount(.GroupAbbrCollection, intEntry, intEmpty, intError)
                ShowCount(lblEntryGroup, lblErrorGroup, intEntry, .GroupAbbrCollection.Cast(Of DataObjectV62.Device.Address.CGroupAbbr).Count(Function(x) x.IsError()))
                Utility.CProgramKey.DataCount(.ProgramKeyCollection, intEntry, intEmpty, intError)
                ShowCount(lblEntryProgram, lblErrorProgram, intEntry, .ProgramKeyCollection.Cast(Of DataObjectV62.Device.Address.CProgramKey).Count(Function(x) x.IsError()))
            End With
        End Sub

        ''' <summary>
        ''' Both resource texts are used as format strings with the count as argument 0. For
        ''' example, if the text is "{0} entries", intEntry 12 gives "12 entries".
        ''' </summary>
        Private Shared Sub ShowCount(ByVal lblEntry As Label, ByVal lblError As Label, ByVal intEntry As Integer, ByVal intError As Integer)
            lblEntry.Text = String.Format(CResource.GetResource("Message_EntryCount", "", ""), intEntry)
            lblError.Text = String.Format(CResource.GetResource("Message_ErrorCount", "", ""), intError)
        End Sub

    End Class
End Namespace
