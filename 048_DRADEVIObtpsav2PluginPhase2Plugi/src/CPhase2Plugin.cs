/*
 * Acts as the device plugin for one family of multifunction devices, implementing the overrides a
 * host calls to show the device-info form, list supported device keys, save or convert local
 * files, confirm the administrator, set the device clock and hand out tasks for bulk copy. The
 * field m_TargetDeviceManagementInfo is the shared state: loading the form and a successful admin
 * confirmation replace it, and the date-time change and the task getters build their work from
 * Copy() of TargetDeviceManagementInfo. The validator is initialized only after the device-info
 * form loads. A companion class holds the enum that identifies function tree nodes.
 */
using System.Windows.Forms;
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement;
using System.Collections;
using DRADEVIO.bt.psa.v2.Library.Combo;
using DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.Define;
using DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.MainControl;
using DRADEVIO.bt.psa.v2.SdkLib.PublicInterface;
using DRADEVIO.bt.psa.v2.SdkLib.ExecutableTask;
using DRADEVIO.bt.psa.v2.DataObject.Device.Common;
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.PluginLog;
using DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.Library;
using DRADEVIO.bt.psa.v2.SdkLib.Common;
using DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.GUI.Main;
using CEnumDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine;

namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin
{
    /// <summary>
    /// Device plugin whose overrides mostly delegate to controllers, controls or tasks, passing
    /// them the plugin's folder paths, crypto key and management info.
    /// </summary>
    public class CPhase2Plugin : AbstractDevicePlugin
    {

        public CPhase2Plugin() : base()
        {
        }
        protected override Form GetDeviceInfoFormImpl()
        {
            CResource.CreateLogFile("");

            Form objResult = null;

            // The control receives the current target info and this plugin instance, and
            // FirstLoadDeviceSetting produces the form to show.
            MainControl.CMfpLoadControl control = new CMfpLoadControl(this.m_TargetDeviceManagementInfo, DataFolderPath, LogFolderPath, HelpFolderPath, this, null, false);
            objResult = control.FirstLoadDeviceSetting();

            // A null form means nothing was loaded, so the stored target info and the validator
            // are left as they were and null is returned to the caller.
            if (objResult != null)
            {

                // The result is cast to FDeviceView, so a load that returns any other Form type
                // throws InvalidCastException here; the form's info becomes the plugin's target
                // info.
                m_TargetDeviceManagementInfo = ((FDeviceView)objResult).TargetDeviceManagementInfo;

                CDeviceManagementInfo objManagementInfo = m_TargetDeviceManagementInfo;

                // The validator is set up from the refreshed info, so its market area, local-file
                // flag and host address match the device that was just loaded.
                Define.Validater.Init(DataFolderPath, objManagementInfo.MarketArea, objManagementInfo.IsLocalFileManagement, objManagementInfo.HostAddress);
            }

            return objResult;
        }

        protected override CDeviceKeyCollection GetTargetKeyCollectionImpl()
        {
            // Delegates to the public builder so the host and other callers see the same key list.
            return GetTargetDeviceCollection();
        }

        public override bool SaveLocalFile(string loadFilename, string loadCryptoKey, string saveFileName, string saveCryptoKey)
        {

            // The current target info goes along with both file names and both keys, so the save
            // reflects whatever device was last loaded or confirmed.
            bool result = CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo);

            return result;
        }

        /// <summary>
        /// Fills the combo box in place with three market areas, each pairing a fixed tag with its
        /// localized display text from the resource table.
        /// </summary>
        public override ArrayList SetMarketAreaDataSource(ComboBox _targetCombobox)
        {

            //作成したいListBox用IList 作成
            ArrayList objComboItemList = new ArrayList();

            //ComboBoxList（TAG VALUE)
            objComboItemList.Add(new CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")));
            objComboItemList.Add(new CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")));
            objComboItemList.Add(new CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")));
            // WinForms resolves ValueMember and DisplayMember by property name on the bound items,
            // so these two strings must match properties of CComboBoxListItem or the box shows the
            // wrong text.
            _targetCombobox.DataSource = objComboItemList;

            //コンボボックスに使Propertyを割り当てる。
            _targetCombobox.ValueMember = "ValueMember";
            _targetCombobox.DisplayMember = "DisplayMember";

            // Callers receive the list only through the combo box binding, not through the return
            // value.
            return null;
        }


        public override bool ConfirmAdmin(string password, Form parentForm)
        {

            CConfirmAdminControl objControl = new CConfirmAdminControl(m_TargetDeviceManagementInfo, LogFolderPath, this);

            // The control checks the password against the device described by the stored target
            // info.
            bool result = objControl.Execute(password);
            if (result)
            {
                // Only a successful check replaces the stored target info, so a failed attempt
                // leaves the previous info in place.
                m_TargetDeviceManagementInfo = objControl.DeviceManagementInfo.Copy();
            }
            return result;
        }


        public override bool ChangeAdminPassword(string oldPassword, string newPassword, Form parentForm)
        {
            bool result = false;





            return result;

        }


        public override bool ChangeDeviceDateTime(
            string password,
            Form parentForm,
            bool _SetToLocalPc,
            DateTime _DateTime,
            string _TimeZone)
        {

            // The password is written into a copy, so the plugin's stored target info keeps its
            // own admin password.
            CDeviceManagementInfo objTargetDeviceManagementInfo = TargetDeviceManagementInfo.Copy();
            objTargetDeviceManagementInfo.AdminInfo.Password = password;


            // The two trailing true arguments and the local-PC flag go straight to the controller,
            // which owns the actual communication.
            CSetDateTimeController controller = new CSetDateTimeController(
                LogFolderPath,
                DataFolderPath,
                CryptoKey,
                objTargetDeviceManagementInfo,
                _SetToLocalPc,
                parentForm,
                true,
                true);

            // The requested date and time are loaded into the controller's setting before the time
            // zone is applied.
            controller.DateTimeSetting.Update(_DateTime);

            controller.DateTimeSetting.ComDateTime.TimeZone2.Enable = System.Boolean.TrueString;
            controller.DateTimeSetting.ComDateTime.TimeZone2 = CCommonTimeAccessValue.CreateTimeZone2(_TimeZone);

            controller.Execute();

            // Success is read from LoadResult after Execute, so the method returns true only when
            // the controller reports a completed load.
            if (controller.LoadResult)
            {
                return true;
            }

            return false;
        }


        public override CDevice ConvertToV2DataFormat(string fileName, string cryptoKey)
        {
            // Returns whatever device object the local file helper reads from the encrypted file.
            return CLocalFileConctol.GetDeviceData(fileName, cryptoKey);
        }


        /// <summary>
        /// Declared with new rather than override, so a call made through a base-class reference
        /// runs the base method and skips this logic. For example, with remote management and
        /// neither address book nor box loaded, only the device-info timestamp changes and a
        /// notification still goes out.
        /// </summary>
        public new void NotifyLastAccessDate(ref CDeviceManagementInfo objDeviceManagementInfo)
        {

            CLoadConfig objLoadConfig;

            bool changed = false;

            // One captured time is used for every stamp, so all functions updated in one call
            // carry identical times.
            DateTime now = System.DateTime.Now;
            // The device-info timestamp is stamped only when the device is managed remotely, and
            // then changed is always set, so remote calls always notify.
            if (!objDeviceManagementInfo.IsLocalFileManagement)
            {
                objDeviceManagementInfo.LoadConfigList.get_ItemByFunction(CEnumDefine.EFunction.EDeviceInfomation).LastAccessDate = now;
                changed = true;
            }

            objLoadConfig = objDeviceManagementInfo.LoadConfigList.get_ItemByFunction(CEnumDefine.EFunction.EAddressBook);
            if (objLoadConfig.DoLoad)
            {
                // Address book is stamped only when it is loaded and either uses the COMMON load
                // option or the device is managed from a local file.
                if (objLoadConfig.LoadOption == CEnumDefine.ELoadOption.COMMON || objDeviceManagementInfo.IsLocalFileManagement)
                {
                    objDeviceManagementInfo.LoadConfigList.get_ItemByFunction(CEnumDefine.EFunction.EAddressBook).LastAccessDate = now;
                    changed = true;
                }
            }


            objLoadConfig = objDeviceManagementInfo.LoadConfigList.get_ItemByFunction(CEnumDefine.EFunction.EBox);
            if (objLoadConfig.DoLoad)
            {
                if (objLoadConfig.LoadOption == CEnumDefine.ELoadOption.COMMON || objDeviceManagementInfo.IsLocalFileManagement)
                {
                    // The box timestamp sets changed, so a notification goes out even when it is
                    // the only update.
                    objDeviceManagementInfo.LoadConfigList.get_ItemByFunction(CEnumDefine.EFunction.EBox).LastAccessDate = now;
                    changed = true;
                }
            }

            // Under local file management with neither address book nor box loaded, nothing is
            // stamped and no notification is sent.
            if (changed)
            {
                // The caller's object has already been updated through ref; listeners receive a
                // copy of it.
                this.NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy());
            }
        }



        public override IExecutableTask GetConfirmAdminWithoutGuiTask()
        {

            // Builds the admin check as a task without any form, for callers that run work through
            // IExecutableTask.
            CConfirmAdminTask task = new CConfirmAdminTask(LogFolderPath, DataFolderPath, CryptoKey);

            // Each task receives Copy() of the target info as it stands when the getter is called;
            // later changes to the plugin's info do not go through this assignment.
            task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy();

            return task;
        }



        public override IExecutableTask GetBulkCopySourceDeviceLoadTask(string LogFileName)
        {

            // The log file name is supplied by the caller, so each bulk-copy step can write to the
            // log the caller chose.
            CBulkCopySourceDeviceLoadTask task = new CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey);

            task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy();

            return task;
        }



        public override IExecutableTask GetBulkCopyDestinationConfirm(string LogFileName)
        {
            CBulkCopyDestinationConfirmTask task = new CBulkCopyDestinationConfirmTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey);

            task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy();

            return task;
        }


        public override IExecutableTask GetBulkCopyWriteTask(CDevice _device, string LogFileName)
        {
            CBulkCopyWriteTask task = new CBulkCopyWriteTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey);

            // The device to write is supplied by the caller; the task only carries it together
            // with the management info.
            task.Device = _device;

            //次のタスクへ、設定（MFPの管理情報を作成して渡す)
            task.DeviceManagementInfo = TargetDeviceManagementInfo.Copy();

            return task;
        }


        /// <returns>CDeviceKeyCollection オブジェクト</returns>
        public CDeviceKeyCollection GetTargetDeviceCollection()
        {


            // Builds a fresh collection on every call from 24 fixed keys, each made from three
            // strings.
            CDeviceKeyCollection objDeviceKeyCollection = new CDeviceKeyCollection();



            CDeviceKey objDeviceKey;



            // Each key is added through Copy(), so the one reused variable can be reassigned for
            // the next entry.
            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.1.2.1", @"2.0", @"DRADEVIO bizhub C450");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.1.5.1", @"2.0", @"DRADEVIO bizhub C450");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());




            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.15.2.1", @"2.0", @"DRADEVIO bizhub C250");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.15.5.1", @"2.0", @"DRADEVIO bizhub C250");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());




            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.17.2.1", @"2.0", @"DRADEVIO bizhub C351");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.17.3.1", @"2.0", @"DRADEVIO bizhub C351");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.1.2.1", @"2.0", @"Generic 35C-1");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.1.5.1", @"2.0", @"Generic 35C-1");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());




            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.15.2.1", @"2.0", @"Generic 25C-1");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.15.5.1", @"2.0", @"Generic 25C-1");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());




            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.17.2.1", @"2.0", @"Generic 35C-2");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.17.3.1", @"2.0", @"Generic 35C-2");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());







            // The second block repeats the key strings of the first block with a different final
            // segment, again in pairs that share a model string.
            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.1.2.2", "2.2", @"DRADEVIO bizhub C450");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.1.5.2", "2.2", @"DRADEVIO bizhub C450");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());




            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.15.2.2", "2.2", @"DRADEVIO bizhub C250");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.15.5.2", "2.2", @"DRADEVIO bizhub C250");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());




            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.17.2.2", "2.2", @"DRADEVIO bizhub C351");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.1.1.2.1.17.3.2", "2.2", @"DRADEVIO bizhub C351");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.1.2.2", @"2.0", @"Generic 35C-1");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.1.5.2", @"2.0", @"Generic 35C-1");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());




            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.15.2.2", @"2.0", @"Generic 25C-1");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.15.5.2", @"2.0", @"Generic 25C-1");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());




            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.17.2.2", @"2.0", @"Generic 35C-2");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());



            objDeviceKey = new CDeviceKey(@"1.3.6.1.4.1.18334.1.2.1.2.1.17.3.2", @"2.0", @"Generic 35C-2");
            objDeviceKeyCollection.Add(objDeviceKey.Copy());




            // The collection is returned in the order the keys were added.
            return objDeviceKeyCollection;
        }


    }
    public class CPhase2PluginTypes
    {

        public CPhase2PluginTypes()
        {
        }

        /// <summary>
        /// Members after PanelTypeNone take consecutive values, so AuthRootType is 4; inserting a
        /// member shifts every later value, which matters wherever these values are stored or
        /// compared as numbers.
        /// </summary>
        public enum FunctionTreeNodeType
        {

            PanelTypeNone = 0,
            DeviceInfoRootType,
            DeviceSystemType,
            DeviceCounterType,
            AuthRootType,
            AuthAccountType,
            AuthUserType,
            AddressRootType,
            AddressSpeedDialType,
            AddressGroupType,
            AddressProgramType,
            AddressTitleType,
            AddressTextType,
            AddressPrefixSuffixType,
            BoxRootType,
            AdminRootType,
            AdminOnLineSupportType,
            AdminScanType,
            AdminFaxRootType,
            AdminFaxMultiLineType,
            AdminSecurityRootType,
            AdminPowerManageRootType,
            AdminSleepSettingType,
            AdminWeeklySettingType,
            AdminOperatingDaySettingType,
            AdminNetworkRootType,
            AdminDnsType,
            AdminRawType,
            AdminIpFilterRootType,
            AdminIpFilterAdmissionType,
            AdminIpFilterRejectionType,
            AdminNetWareType,
            AdminIppType,
            AdminFtpType,
            AdminSnmpType,
            AdminSmbType,
            AdminAppleTalkType,
            AdminBonjourType,
            AdminLdapType,
            AdminLdapServer1Type,
            AdminLdapServer2Type,
            AdminLdapServer3Type,
            AdminLdapServer4Type,
            AdminLdapServer5Type,
            AdminEMailSmtpType,
            AdminEMailPopType,
            AdminTcpSocketType,
            AdminTimeCompensationType,
            /// <summary>
            /// AdminAll is the last member and so holds the highest value.
            /// </summary>
            AdminAll
        }
        


    }
}
