using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DRADEVIO.bt.psa.v2.DataObject.Device.Address;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement;
using DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin;
using DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.GUI.Main;
using Xunit;

namespace Plugin048.Tests
{
    /// <summary>
    /// Plug-in 048 as the program drives it (042's OpenDevice: the folders and the device's
    /// management info are set, ConfirmAdmin, then GetDeviceInfoForm, whose window loads the device
    /// when it is shown), against the stand-in device (stubs/OpenApiDevice) started in process with
    /// SdkLibV2.Tests' device-v23.xml made an OpenAPI 2.0 device.
    /// </summary>
    public class Plugin048Tests : IDisposable
    {
        private const string Password = "12345678";
        private readonly string m_Folder = Path.Combine(Path.GetTempPath(), "Plugin048Tests" + Guid.NewGuid().ToString("N"));
        private readonly List<OpenApiDevice.DeviceServer> m_Devices = new List<OpenApiDevice.DeviceServer>();
        private readonly List<Form> m_Views = new List<Form>();

        public Plugin048Tests()
        {
            Directory.CreateDirectory(m_Folder);
        }

        public void Dispose()
        {
            foreach (Form view in m_Views) view.Dispose();
            foreach (OpenApiDevice.DeviceServer device in m_Devices) device.Stop();
            Directory.Delete(m_Folder, true);
        }

        private OpenApiDevice.DeviceServer StartDevice()
        {
            string file = Path.Combine(m_Folder, "device" + m_Devices.Count + ".xml");
            string data = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "device-v23.xml"));
            File.WriteAllText(file, data.Replace("<Major>2</Major><Minor>3</Minor>", "<Major>2</Major><Minor>0</Minor>"));
            OpenApiDevice.DeviceServer device = new OpenApiDevice.DeviceServer(file);
            device.Start(0);
            m_Devices.Add(device);
            return device;
        }

        /// <summary>The plug-in set up as the program sets it up for a device it opens.</summary>
        private CPhase2Plugin NewPlugin(OpenApiDevice.DeviceServer device)
        {
            CPhase2Plugin plugin = new CPhase2Plugin { DataFolderPath = m_Folder + Path.DirectorySeparatorChar, LogFolderPath = m_Folder, HelpFolderPath = m_Folder, CryptoKey = "plugin048-tests", MessageBoxTitle = "Plugin048Tests" };
            CDeviceManagementInfo dmi = new CDeviceManagementInfo { HostAddress = "127.0.0.1:" + device.Port, RegisterName = "stand-in" };
            dmi.AdminInfo.SavePassword = true;
            // The address book and the users and tracks are read, nothing else.
            foreach (CEnumDefine.EFunction func in Enum.GetValues(typeof(CEnumDefine.EFunction)).Cast<CEnumDefine.EFunction>().Distinct())
            {
                dmi.LoadConfigList.Add(new CLoadConfig(func) { DoLoad = func == CEnumDefine.EFunction.Address || func == CEnumDefine.EFunction.Authentication });
            }
            plugin.TargetDeviceManagementInfo = dmi;
            return plugin;
        }

        /// <summary>Opens the device as the program does after the admin check and shows its window, which loads the device.</summary>
        private FDeviceView Open(CPhase2Plugin plugin)
        {
            plugin.TargetDeviceManagementInfo.AdminInfo.Password = Password;
            FDeviceView view = Assert.IsType<FDeviceView>(plugin.GetDeviceInfoForm());
            m_Views.Add(view);
            Answering(() =>
            {
                view.Show();
                DateTime until = DateTime.Now.AddSeconds(30);
                while (view.TargetDevice == null && DateTime.Now < until) Application.DoEvents();
            });
            Assert.NotNull(view.TargetDevice);
            return view;
        }

        /// <summary>Runs the action while a timer presses the default button of each dialog that asks.</summary>
        private static void Answering(Action action)
        {
            using (Timer timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
                    {
                        if (form.Modal && form.Visible && form.AcceptButton != null) form.AcceptButton.PerformClick();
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
            return Assert.IsType<T>(Assert.Single(parent.Controls.Find(name, true)));
        }

        [Fact]
        public void FirstLoadShowsTheAddressBookUsersAndTracks()
        {
            FDeviceView view = Open(NewPlugin(StartDevice()));

            Assert.Equal(new[] { "Sales", "Support", "Accounts" }, Names(Find<ListView>(view, "lstAbbr")));
            Assert.Equal(new[] { "alice", "Public", "bob" }, Names(Find<ListView>(view, "lstUser")));
            Assert.NotEmpty(Names(Find<ListView>(view, "lstTrack")));
        }

        [Fact]
        public void AnEntryRenamedAndWrittenIsOnTheDeviceWhenOpenedAgain()
        {
            OpenApiDevice.DeviceServer device = StartDevice();
            FDeviceView view = Open(NewPlugin(device));
            ListView list = Find<ListView>(view, "lstAbbr");
            // The user renames the second entry in the list, then writes.
            list.Items[1].Selected = true;
            Find<TextBox>(view, "txtAbbrName").Text = "Service desk";
            Assert.Equal("Service desk", ((CAbbr)list.Items[1].Tag).Name);
            Answering(() => Find<Button>(view, "btnWrite_AcsD").PerformClick());

            Assert.Equal(new[] { "Sales", "Service desk", "Accounts" }, Names(Find<ListView>(Open(NewPlugin(device)), "lstAbbr")));
        }

        [Fact]
        public void AWrongAdminPasswordIsRefused()
        {
            CPhase2Plugin plugin = NewPlugin(StartDevice());
            bool result = true;
            Answering(() => result = plugin.ConfirmAdmin("wrong", null));
            Assert.False(result);
            Answering(() => result = plugin.ConfirmAdmin(Password, null));
            Assert.True(result);
        }
    }
}
