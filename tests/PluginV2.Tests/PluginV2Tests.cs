/*
 * Drives device plug-ins through the steps a host program takes, against an in-process device
 * server started from a copy of device-v23.xml whose version is rewritten from 2.3 to 2.0. Each
 * test builds a plug-in through NewPlugin, which fills in the folders, the crypto key and a
 * management info listing every function as loaded and permitted. Open then sets the admin
 * password, shows the device window and pumps messages until the address-book list fills.
 * Answering runs UI actions while a timer accepts any modal dialog they raise. Subclasses supply
 * the concrete plug-in and the function its access-date stamping ends on, and Dispose closes the
 * windows, stops the servers and deletes the temporary folder.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.DataObject.Device.Address;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement;
using Xunit;

namespace PluginV2.Tests
{
    /// <summary>Plug-in 048 (Phase2).</summary>
    public class Plugin048Tests : PluginV2Tests
    {
        protected override AbstractDevicePlugin CreatePlugin() { return new DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.CPhase2Plugin(); }
        /// <summary>
        /// Only this function is marked for loading in
        /// AnAccessDateStampedAloneInALocalFileIsReported, so the reported management info must
        /// carry a date for it.
        /// </summary>
        protected override CEnumDefine.EFunction LastStamped { get { return CEnumDefine.EFunction.EBox; } }
    }

    /// <summary>Plug-in 083 (R2Ph20).</summary>
    public class Plugin083Tests : PluginV2Tests
    {
        protected override AbstractDevicePlugin CreatePlugin() { return new DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.CR2Ph20Plugin(); }
        protected override CEnumDefine.EFunction LastStamped { get { return CEnumDefine.EFunction.Auth; } }
    }

    /// <summary>
    /// The v2 C# plug-ins (048, 083) as the program drives them (042's OpenDevice: the folders and the device's
    /// management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
    /// when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
    /// SdkLibV2.Tests' device-v23.xml made an OpenAPI 2.0 device.
    /// </summary>
    public abstract class PluginV2Tests : IDisposable
    {
        /// <summary>
        /// Open supplies this admin password, and AWrongAdminPasswordIsRefused asserts that
        /// ConfirmAdmin accepts it.
        /// </summary>
        private const string Password = "12345678";
        /// <summary>
        /// xUnit creates one instance per test, and the Guid gives each test its own folder, so
        /// data, log and exported files of different tests do not collide.
        /// </summary>
        private readonly string m_Folder = Path.Combine(Path.GetTempPath(), "PluginV2Tests" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Every server a test starts is kept here, so Dispose can stop them all even when the test
        /// fails midway.
        /// </summary>
        private readonly List<OpenApiDevice.DeviceServer> m_Devices = new List<OpenApiDevice.DeviceServer>();
        /// <summary>
        /// Windows returned by Open are kept here, and Dispose disposes them before the servers
        /// stop.
        /// </summary>
        private readonly List<Form> m_Views = new List<Form>();

        protected PluginV2Tests()
        {
            Directory.CreateDirectory(m_Folder);
        }

        public void Dispose()
        {
            foreach (Form view in m_Views) view.Dispose();
            foreach (OpenApiDevice.DeviceServer device in m_Devices) device.Stop();
            // The recursive delete also removes the exported and saved files. It runs after the
            // servers stop because they were started from files in this folder.
            Directory.Delete(m_Folder, true);
        }

        private OpenApiDevice.DeviceServer StartDevice()
        {
            // Numbering by the count gives each server in a test its own copy, e.g. device0.xml
            // and then device1.xml.
            string file = Path.Combine(m_Folder, "device" + m_Devices.Count + ".xml");
            string data = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v23.xml"));
            // Rewrites the exact version fragment from 2.3 to 2.0. If the data file spaces that
            // fragment differently, Replace changes nothing and the device keeps reporting 2.3.
            File.WriteAllText(file, data.Replace("<Major>2</Major><Minor>3</Minor>", "<Major>2</Major><Minor>0</Minor>"));
            OpenApiDevice.DeviceServer device = new OpenApiDevice.DeviceServer(file);
            // Start is given 0, and NewPlugin later reads the port actually used from device.Port.
            device.Start(0);
            m_Devices.Add(device);
            return device;
        }

        protected abstract AbstractDevicePlugin CreatePlugin();

        /// <summary>The last function whose access date the plug-in's NotifyLastAccessDate stamps.</summary>
        protected abstract CEnumDefine.EFunction LastStamped { get; }

        /// <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
        private AbstractDevicePlugin NewPlugin(OpenApiDevice.DeviceServer device)
        {
            AbstractDevicePlugin plugin = CreatePlugin();
            plugin.DataFolderPath = m_Folder + Path.DirectorySeparatorChar;
            plugin.LogFolderPath = m_Folder;
            plugin.HelpFolderPath = m_Folder;
            // The same key is later passed to SaveLocalFile as both the source and the target key.
            plugin.CryptoKey = "pluginv2-tests";
            plugin.MessageBoxTitle = "PluginV2Tests";
            CDeviceManagementInfo dmi = new CDeviceManagementInfo { HostAddress = "127.0.0.1:" + device.Port, RegisterName = "stand-in" };
            dmi.AdminInfo.SavePassword = true;
            // As 042's device list gives it (CConverter.BeanToDeviceManagement): every function, loaded by default.
            foreach (CEnumDefine.EFunction func in Enum.GetValues(typeof(CEnumDefine.EFunction)).Cast<CEnumDefine.EFunction>().Distinct())
            {
                // A function is operable when either the extended check or the plain check allows
                // it for the SysObjectId. Distinct above stops enum names that share a value from
                // adding two entries.
                dmi.LoadConfigList.Add(new CLoadConfig(func) { CanOperate = plugin.CanOperateFunctionEx(func, dmi.SysObjectId) || plugin.CanOperateFunction(func, dmi.SysObjectId) });
                dmi.AccessPermissionList.Add(new CAccessPermission(func, true));
            }
            plugin.TargetDeviceManagementInfo = dmi;
            return plugin;
        }

        /// <summary>Opens the device as the program does after the admin check and shows its window, which loads the device.</summary>
        private Form Open(AbstractDevicePlugin plugin)
        {
            // NewPlugin leaves the password unset, so it is set here, just before the window is
            // requested, as after a passed admin check.
            plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password;
            Form view = plugin.GetDeviceInfoForm();
            // Fails at once if the plug-in returns some other form.
            Assert.Equal("FDeviceView", view.Name);
            m_Views.Add(view);
            // Entries appearing in the address-book list are taken as the sign that loading has
            // finished.
            ListView list = Find<ListView>(view, "lstAbbr");
            Answering(() =>
            {
                // Showing the window starts the load. The loop below pumps messages so the load's
                // UI updates and dialogs can run, and it stops when the list fills, the window is
                // disposed, or 30 seconds pass.
                view.Show();
                DateTime until = DateTime.Now.AddSeconds(30);
                while (list.Items.Count == 0 && !view.IsDisposed && DateTime.Now < until) Application.DoEvents();
            });
            // A timeout or a closed window ends the wait with an empty list, so this assertion
            // catches both cases.
            Assert.NotEmpty(list.Items);
            return view;
        }

        /// <summary>Runs the action while a timer presses the default button of each dialog that asks, answer(form) filling it in first.</summary>
        private static void Answering(Action action, Action<Form> answer = null)
        {
            // A Windows Forms timer ticks on the UI thread, so it fires only while the action
            // pumps messages, either inside a modal dialog's loop or through DoEvents.
            using (Timer timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    // The open forms are copied first because clicking a button can close a form
                    // and change the collection during the loop.
                    foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
                    {
                        // Only visible modal dialogs with a default button are answered. The
                        // device window is opened with Show, so it is not modal and is skipped.
                        if (!form.Modal || !form.Visible || form.AcceptButton == null) continue;
                        if (answer != null) answer(form);
                        // Every dialog the action raises is accepted whatever it asks, so a
                        // failure message is dismissed too and the test judges only the outcome.
                        form.AcceptButton.PerformClick();
                    }
                };
                timer.Start();
                action();
            }
        }

        private static IEnumerable<string> Names(ListView list)
        {
            return list.Items.Cast<ListViewItem>().Select(i => i.Text).ToList();
        }

        private static T Find<T>(Control parent, string name) where T : Control
        {
            // Searches the whole control tree. Assert.Single fails on zero matches or on duplicate
            // names, and IsType fails on the wrong control type.
            return Assert.IsType<T>(Assert.Single(parent.Controls.Find(name, true)));
        }

        [Fact]
        public void FirstLoadShowsTheAddressBookUsersAndTracks()
        {
            Form view = Open(NewPlugin(StartDevice()));

            Assert.Equal(new[] { "Sales", "Support", "Accounts" }, Names(Find<ListView>(view, "lstAbbr")));
            Assert.Equal(new[] { "alice", "Public", "bob" }, Names(Find<ListView>(view, "lstUser")));
            Assert.NotEmpty(Names(Find<ListView>(view, "lstTrack")));
        }

        [Fact]
        public void AnEntryRenamedAndWrittenIsOnTheDeviceWhenOpenedAgain()
        {
            OpenApiDevice.DeviceServer device = StartDevice();
            AbstractDevicePlugin plugin = NewPlugin(device);
            Form view = Open(plugin);
            ListView list = Find<ListView>(view, "lstAbbr");
            // The user renames the second entry in the list, then writes.
            list.Items[1].Selected = true;
            Find<TextBox>(view, "txtAbbrName").Text = "Service desk";
            // Editing the text box updates the selected entry's CAbbr in Tag at once, before
            // anything is written.
            Assert.Equal("Service desk", ((CAbbr)list.Items[1].Tag).Name);
            // Any confirmation dialog the write shows is accepted.
            Answering(() => Find<Button>(view, "btnWrite_AcsD").PerformClick());

            // A second plug-in on the same server reads the entry back, so the change must have
            // reached the device and not only the first window.
            Assert.Equal(new[] { "Sales", "Service desk", "Accounts" }, Names(Find<ListView>(Open(NewPlugin(device)), "lstAbbr")));
        }

        [Fact]
        public void ExportedFileOpensAgainAsTheDevicesLocalFile()
        {
            OpenApiDevice.DeviceServer device = StartDevice();
            AbstractDevicePlugin plugin = NewPlugin(device);
            Form view = Open(plugin);
            string exported = Path.Combine(m_Folder, "exported.bin");
            // File > Export, the file dialog answered with the file's name (Mono's: its editable combo box).
            ToolStripMenuItem export = view.MainMenuStrip.Items.OfType<ToolStripMenuItem>().SelectMany(i => i.DropDownItems.OfType<ToolStripMenuItem>()).Single(i => i.Text == "&Export...");
            Answering(() => export.PerformClick(), dialog =>
            {
                foreach (ComboBox box in AllControls(dialog).OfType<ComboBox>().Where(c => c.DropDownStyle == ComboBoxStyle.DropDown)) box.Text = exported;
            });
            Assert.True(File.Exists(exported));

            // Kept as the device's local file (the program's Device > Save as local file), it opens from the file alone.
            Assert.True(plugin.SaveLocalFile(exported, plugin.CryptoKey, Path.Combine(m_Folder, "saved.dat"), plugin.CryptoKey));
            // With the server stopped, the next open can only succeed by reading the file.
            device.Stop();
            AbstractDevicePlugin local = NewPlugin(device);
            local.TargetDeviceManagementInfo.IsLocalFileManagement = true;
            // The bare name matches the file saved into m_Folder, which is also the plug-in's data
            // folder.
            local.TargetDeviceManagementInfo.LocalFileName = "saved.dat";
            // The original names are expected because nothing was edited before the export.
            Assert.Equal(new[] { "Sales", "Support", "Accounts" }, Names(Find<ListView>(Open(local), "lstAbbr")));
        }

        private static IEnumerable<Control> AllControls(Control parent)
        {
            // Depth-first, with each control listed before its descendants.
            return parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(AllControls(c)));
        }

        [Fact]
        public void AWrongAdminPasswordIsRefused()
        {
            AbstractDevicePlugin plugin = NewPlugin(StartDevice());
            bool result = true;
            // Any dialog shown for the refusal is accepted, so the call can return.
            Answering(() => result = plugin.ConfirmAdmin("wrong", null));
            Assert.False(result);
            Answering(() => result = plugin.ConfirmAdmin(Password, null));
            Assert.True(result);
        }

        [Fact]
        public void AnAccessDateStampedAloneInALocalFileIsReported()
        {
            AbstractDevicePlugin plugin = NewPlugin(StartDevice());
            CDeviceManagementInfo info = plugin.TargetDeviceManagementInfo;
            info.IsLocalFileManagement = true;
            // Only LastStamped is marked for loading, so any date in the report can come only from
            // stamping that function.
            foreach (CLoadConfig config in info.LoadConfigList) config.DoLoad = config.FunctionKind == LastStamped;
            CDeviceManagementInfo reported = null;
            // The handler keeps the last management info the plug-in reports.
            plugin.OnChangeDeviceManagement += changed => reported = changed;
            // As 042 calls it when the device's window closes.
            plugin.GetType().GetMethod("NotifyLastAccessDate").Invoke(plugin, new object[] { info });
            // IsType fails if nothing was reported, and the date must have moved off its MinValue
            // default.
            Assert.NotEqual(DateTime.MinValue, Assert.IsType<CDeviceManagementInfo>(reported).LoadConfigList.ItemByFunction(LastStamped).LastAccessDate);
        }
    }
}
