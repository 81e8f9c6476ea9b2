' Lists the loaded device's account tracks as a two-column table of ID and name, for viewing only.
' The rows are built once in the constructor from the device's DeviceData authentication tracks,
' and nothing in the class rebuilds them.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.GsLpMPh10Plugin.Library

Namespace GUI.MdiChild.AuthSetting
    ''' <summary>
    ''' The account-track list of the authentication settings: one row per registered track (ID, name).
    ''' </summary>
    Public Class MfpTrackSetting
        Inherits AbstractMfpView

        Friend pnlTitle As New Panel With {.Name = "pnlTitle", .Dock = DockStyle.Top, .Height = 28}
        Friend lblTitleTrack As New Label With {.Name = "lblTitleTrack", .Left = 8, .Top = 6, .AutoSize = True}
        ''' <summary>
        ''' Details view with full-row select shows both columns and highlights the whole row.
        ''' </summary>
        Friend lstTrack As New ListView With {.Name = "lstTrack", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}

        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObjectV322.CDevice)
            MyBase.New(_DeviceManagementInfo, _DeviceInfo)
            lblTitleTrack.Text = CResource.GetResource("GUI.MdiChild.AuthSetting.MfpTrackSetting.pnlTitle.lblTitleTrack", "", "") ' Access Number List (This display is not for setting)
            lstTrack.Columns.Add(CResource.GetResource("ListColumn_No", "", ""), 60)             ' No.
            lstTrack.Columns.Add(CResource.GetResource("ListColumn_TrackName", "", ""), 240)   ' Track Name
            pnlTitle.Controls.Add(lblTitleTrack)
            ' The title panel is added after the list, so it docks first at the top and the list
            ' takes the remaining space.
            Me.Controls.AddRange(New Control() {lstTrack, pnlTitle})
            For Each objTrack As DataObjectV322.Device.UserAuth.CTrackInfo In m_DeviceInfo.DeviceData.Authentication.TrackCollection
                ' Tracks flagged NotRegistered or Deleted are left out; every other flag is shown.
                If objTrack.EditFlag = CEnumDefine.EEditFlag.NotRegistered OrElse objTrack.EditFlag = CEnumDefine.EEditFlag.Deleted Then Continue For
                ' The values come from each track's TrackSetting, ID then name, matching the two
                ' columns; the first column's header is the shared No. resource.
                lstTrack.Items.Add(New ListViewItem(New String() {objTrack.TrackSetting.TrackID, objTrack.TrackSetting.TrackName}))
            Next
        End Sub

    End Class
End Namespace
