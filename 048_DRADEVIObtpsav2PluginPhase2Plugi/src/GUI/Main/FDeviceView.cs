using System;
using System.Drawing;
using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.DataObject.Device.Address;
using DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement;
using EEditFlag = DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.EEditFlag;

// Shared with plug-in 083 (R2Ph20Plugin), which compiles this file under its own namespace.
#if R2PH20PLUGIN
namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.GUI.Main
#else
namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.GUI.Main
#endif
{
    using Library;
    using MainControl;

    /// <summary>
    /// The device window that GetDeviceInfoFormImpl returns: the loaded address book, users and
    /// account tracks in three lists (the selected address entry's name is edited below its list),
    /// the File menu and the Load, Write and Close buttons. It loads the device when first shown.
    /// </summary>
    public class FDeviceView : Form
    {
        private readonly AbstractDevicePlugin m_Plugin;
        private readonly MenuStrip mnuMain = new MenuStrip();
        private readonly TabControl tabMain = new TabControl { Name = "tabMain", Dock = DockStyle.Fill };
        private readonly ListView lstAbbr = new ListView { Name = "lstAbbr", MultiSelect = false };
        private readonly TextBox txtAbbrName = new TextBox { Name = "txtAbbrName", Dock = DockStyle.Bottom, Enabled = false };
        private readonly ListView lstUser = new ListView { Name = "lstUser" };
        private readonly ListView lstTrack = new ListView { Name = "lstTrack" };

        public string LogFolderPath { get; set; }
        public CDevice TargetDevice { get; set; }
        private CDeviceManagementInfo m_TargetDeviceManagementInfo;
        /// <summary>The device's management info; the plug-in takes each one the window gets, as the program keeps it.</summary>
        public CDeviceManagementInfo TargetDeviceManagementInfo
        {
            get { return m_TargetDeviceManagementInfo; }
            set { m_TargetDeviceManagementInfo = value; m_Plugin.TargetDeviceManagementInfo = value; }
        }

        public FDeviceView(AbstractDevicePlugin plugin)
        {
            m_Plugin = plugin;
            Name = "FDeviceView";
            ClientSize = new Size(700, 500);
            StartPosition = FormStartPosition.CenterParent;
            ToolStripMenuItem mnuFile = new ToolStripMenuItem(CResource.GetResource("GUI.Main.FDeviceView.MenuItem_0"));
            mnuFile.DropDownItems.Add(CResource.GetResource("GUI.Main.FDeviceView.MenuItem_0_0"), null, (s, e) => LoadDevice());
            mnuFile.DropDownItems.Add(CResource.GetResource("GUI.Main.FDeviceView.MenuItem_0_1"), null, (s, e) => WriteDevice());
            mnuFile.DropDownItems.Add(CResource.GetResource("GUI.Main.FDeviceView.MenuItem_0_4"), null, (s, e) => Export());
            mnuFile.DropDownItems.Add(CResource.GetResource("GUI.Main.FDeviceView.MenuItem_0_10"), null, (s, e) => Close());
            mnuMain.Items.Add(mnuFile);
            AddList(lstAbbr, "tabAddress", "Name", "No", "Address");
            tabMain.TabPages[0].Controls.Add(txtAbbrName);
            AddList(lstUser, "tabUser", "Name");
            AddList(lstTrack, "tabTrack", "Name", "ID");
            lstAbbr.SelectedIndexChanged += (s, e) =>
            {
                txtAbbrName.Enabled = lstAbbr.SelectedItems.Count == 1;
                txtAbbrName.Text = txtAbbrName.Enabled ? lstAbbr.SelectedItems[0].Text : "";
            };
            txtAbbrName.TextChanged += (s, e) => RenameAbbr();
            Panel pnlButton = new Panel { Name = "pnlButton", Dock = DockStyle.Bottom, Height = 40 };
            AddButton(pnlButton, "btnLoad_AcsD", 8, (s, e) => LoadDevice());
            AddButton(pnlButton, "btnWrite_AcsD", 116, (s, e) => WriteDevice());
            AddButton(pnlButton, "btnCancel_AcsD", 224, (s, e) => Close());
            Controls.Add(tabMain);
            Controls.Add(pnlButton);
            Controls.Add(mnuMain);
            MainMenuStrip = mnuMain;
        }

        private void AddList(ListView list, string pageName, params string[] columns)
        {
            TabPage page = new TabPage(CResource.GetResource("GUI.Main.FDeviceView." + pageName)) { Name = pageName };
            list.Dock = DockStyle.Fill;
            list.View = View.Details;
            list.FullRowSelect = true;
            foreach (string column in columns)
            {
                list.Columns.Add(CResource.GetResource("GUI.Main.FDeviceView." + pageName + ".col" + column), 150);
            }
            page.Controls.Add(list);
            tabMain.TabPages.Add(page);
        }

        private static void AddButton(Panel panel, string name, int left, EventHandler click)
        {
            Button button = new Button { Name = name, Width = 100, Top = 8, Left = left, Text = CResource.GetResource("GUI.Main.FDeviceView.pnlButton." + name) };
            button.Click += click;
            panel.Controls.Add(button);
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            if (!LoadDevice())
            {
                Close();
            }
        }

        /// <summary>Loads the device (or its local file) and shows its lists.</summary>
        private bool LoadDevice()
        {
            CMfpLoadControl control = new CMfpLoadControl(TargetDeviceManagementInfo, m_Plugin.DataFolderPath, LogFolderPath, m_Plugin.HelpFolderPath, m_Plugin, this, TargetDevice != null);
            CDevice device = control.LoadDeviceSetting();
            if (device == null)
            {
                return false;
            }
            TargetDevice = device;
            TargetDeviceManagementInfo = control.DeviceManagementInfo;
            FillLists();
            return true;
        }

        /// <summary>The entries of the data shown: those registered, edited or in error.</summary>
        private void FillLists()
        {
            lstAbbr.Items.Clear();
            lstUser.Items.Clear();
            lstTrack.Items.Clear();
            foreach (CAbbr abbr in TargetDevice.DeviceData.Address.AbbrCollection)
            {
                if (IsEntry(abbr.EditFlag)) lstAbbr.Items.Add(new ListViewItem(new[] { abbr.Name, abbr.AbbrNo, abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo }) { Tag = abbr });
            }
            foreach (CUserInfo user in TargetDevice.DeviceData.Authentication.UserCollection)
            {
                if (IsEntry(user.EditFlag)) lstUser.Items.Add(new ListViewItem(user.AuthUserSetting.UserName) { Tag = user });
            }
            foreach (CTrackInfo track in TargetDevice.DeviceData.Authentication.TrackCollection)
            {
                if (IsEntry(track.EditFlag)) lstTrack.Items.Add(new ListViewItem(new[] { track.TrackSetting.TrackName, track.TrackSetting.TrackID }) { Tag = track });
            }
        }

        private static bool IsEntry(EEditFlag flag)
        {
            return flag != EEditFlag.NotRegistered && flag != EEditFlag.Deleted;
        }

        /// <summary>A renamed address entry is marked changed, to be written.</summary>
        private void RenameAbbr()
        {
            if (lstAbbr.SelectedItems.Count != 1 || lstAbbr.SelectedItems[0].Text == txtAbbrName.Text) return;
            CAbbr abbr = (CAbbr)lstAbbr.SelectedItems[0].Tag;
            abbr.Name = txtAbbrName.Text;
            lstAbbr.SelectedItems[0].Text = txtAbbrName.Text;
            if (abbr.EditFlag == EEditFlag.Registered) abbr.EditFlag = EEditFlag.Modified;
        }

        /// <summary>
        /// Writes the edited data to the device (a locally managed device: into its local file) and
        /// shows what it holds afterwards.
        /// </summary>
        private void WriteDevice()
        {
            CDevice device = null;
            if (TargetDeviceManagementInfo.IsLocalFileManagement)
            {
                if (CLocalFileConctol.WriteToLocalFile(TargetDevice, TargetDeviceManagementInfo, m_Plugin.DataFolderPath, m_Plugin.CryptoKey))
                {
                    device = CLocalFileConctol.LoadLocalFile(m_Plugin.DataFolderPath, TargetDeviceManagementInfo, m_Plugin.CryptoKey);
                }
            }
            else
            {
                SdkLib.PublicInterface.CWriteController controller = new SdkLib.PublicInterface.CWriteController(LogFolderPath, m_Plugin.DataFolderPath, m_Plugin.CryptoKey, TargetDevice, TargetDeviceManagementInfo, false, this);
                controller.Execute();
                if (controller.LoadResult)
                {
                    device = controller.Device;
                    TargetDeviceManagementInfo = controller.DeviceManagementInfo;
                }
            }
            if (device == null)
            {
                MessageBox.Show(CResource.GetResource("Message_WriteError"), m_Plugin.MessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }
            device.DeviceData = device.DeviceDataB02.Copy();
            device.DeviceDataB01 = device.DeviceDataB02.Copy();
            TargetDevice = device;
            FillLists();
        }

        private void Export()
        {
            using (SaveFileDialog dialog = new SaveFileDialog { Filter = CResource.GetResource("GUI.Main.FDeviceView.ExportFilter"), DefaultExt = "bin" })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                if (!CLocalFileConctol.ExportToFile(TargetDevice, TargetDeviceManagementInfo, dialog.FileName, m_Plugin.CryptoKey))
                {
                    MessageBox.Show(CResource.GetResource("Message_WriteError"), m_Plugin.MessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }
    }
}
