/*
 * Device plugin for a fixed set of device models. It gives the host a market-area list, the main
 * device-view form, local-file save and conversion, admin confirmation, device clock setting and
 * tasks for bulk copy. Most members hand m_TargetDeviceManagementInfo, or the result of
 * TargetDeviceManagementInfo.Copy(), together with the folder paths and CryptoKey to a controller
 * or task class and return what it yields. The stored info is shared state. GetDeviceInfoFormImpl
 * replaces it with the info held by the form, and ConfirmAdmin replaces it after a successful
 * check, so later calls such as SaveLocalFile work on whichever of these ran last.
 */
using System;
using System.Collections;
using System.Windows.Forms;
using System.Net.NetworkInformation; 
using System.IO;
using Microsoft.VisualBasic;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceData;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.GUI;
using DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin.Library;
using DRADEVIO.bt.psa.v2.Library;
using DRADEVIO.bt.psa.v2.SdkLib.PublicInterface;
using DRADEVIO.bt.psa.v2.SdkLib.ExecutableTask;
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.DataObject.Device.Common;
using DRADEVIO.bt.psa.v2.Library.Combo;

namespace DRADEVIO.bt.psa.v2.Plugin.R2Ph20Plugin
{
    public class CR2Ph20Plugin : AbstractDevicePlugin
    {
        #region コンストラクタ

        /// <summary>
        /// デフォルトコンストラクタ
        /// </summary>
        public CR2Ph20Plugin()
        {
        }

        #endregion

        #region AbstractDevicePlugin の実装

        /// <summary>
        /// 指定したインターフェースのData Sourceを作成し、ComboBoxに登録する
        /// </summary>
        /// <param name="_targetCombobox">対象ComboBox</param>
        /// <returns>Sortを指定したColumn情報。無い場合はnull</returns>
        public override ArrayList SetMarketAreaDataSource(ComboBox _targetCombobox)
        {
            // Each item pairs a fixed key, such as "Japan", with display text looked up from
            // resources. The order of the Add calls is the order the combo box shows.
            ArrayList arrayList = new ArrayList();
            arrayList.Add(new CComboBoxListItem("Japan", CResource.GetResource("MarketArea.Japan", "", "")));
            arrayList.Add(new CComboBoxListItem("NorthAmerica", CResource.GetResource("MarketArea.NorthAmerica", "", "")));
            arrayList.Add(new CComboBoxListItem("Europe", CResource.GetResource("MarketArea.Europe", "", "")));
            _targetCombobox.DataSource = arrayList;
            // These strings name properties of CComboBoxListItem, so SelectedValue gives the fixed
            // key while the list shows the localized text.
            _targetCombobox.ValueMember = "ValueMember";
            _targetCombobox.DisplayMember = "DisplayMember";
            // Null means no sort column is specified, which the summary allows.
            return null;
        }  
        #endregion

 

        #region R2Ph20Plugin 実装

        /// <summary>
        /// 複合機から情報を取得するGUIを実装したFormを作成する。
        /// </summary>
        /// <returns>複合機から情報を取得する親画面Form。無い場合はnull</returns>
        protected override Form GetDeviceInfoFormImpl()
        {
            CResource.CreateLogFile(""); //Viewログの初期化(FirstLoadDeviceSettingが毎回実行されるためここで呼ぶ)

            Form retView = null;

            // The controller receives the current stored info, the data, log and help folders, and
            // this plugin instance.
            MainControl.CMfpLoadControl controller = new MainControl.CMfpLoadControl(m_TargetDeviceManagementInfo
                                             , DataFolderPath, LogFolderPath, HelpFolderPath, this);
            // A null result means no form was produced; in that case the stored info and the
            // validator are left as they were.
            retView = controller.FirstLoadDeviceSetting();

            if ( retView != null )
            {
                // The cast assumes that any non-null form returned here is an FDeviceView. The
                // info held by that form replaces the stored info, so later calls such as
                // SaveLocalFile and ConfirmAdmin use it.
                m_TargetDeviceManagementInfo = ( (GUI.Main.FDeviceView)retView ).TargetDeviceManagementInfo;
                CDeviceManagementInfo info = m_TargetDeviceManagementInfo;
                // The validator is initialized from the refreshed info's market area, local-file
                // flag and host address. This runs only when a form was created.
                Define.Validater.Init( DataFolderPath, info.MarketArea, info.IsLocalFileManagement, info.HostAddress );
            }
            return retView;
        }

        /// <summary>
        /// デフォルトのデータに設定されているKeyのコレクションを取得する
        /// </summary>
        /// <returns>デフォルトのデータに設定されているKeyのコレクション</returns>
        protected override CDeviceKeyCollection GetTargetKeyCollectionImpl()
        {
           // Delegates to the public fixed list below, so both return the same set of keys.
           return GetTargetDeviceCollection();
        }

        /// <summary>
        /// Local File Management用、保存先ファイルのオリジナル実装
        /// </summary>
        /// <param name="loadFilename">読込みファイル名</param>
        /// <param name="loadCryptoKey">読込み時暗号キー</param>
        /// <param name="saveFileName">保存先ファイル名</param>
        /// <param name="saveCryptoKey">保存時暗号キー</param>
        /// <returns>対応可なら:true　対応不可なら:false</returns>
        public override bool SaveLocalFile(string loadFilename, string loadCryptoKey, string saveFileName, string saveCryptoKey)
        {
            // The stored info set by GetDeviceInfoFormImpl or ConfirmAdmin is passed along with
            // the caller's file names and keys.
            return MainControl.CLocalFileConctol.SaveLocalFile(loadFilename, loadCryptoKey, saveFileName, saveCryptoKey, m_TargetDeviceManagementInfo);
        }

        /// <summary>
        /// AdminPasswordダイアログ(ver2.0で自由変更設計を行った為にAdminPasswordダイアログを実装する場合はCReadAndWriteの処理を参考に作成して下さい)
        /// </summary>
        /// <param name="password">使用するパスワード</param>
        /// <param name="parentForm">呼び元のフォーム</param>
        /// <returns>true(認証):成功 false(認証):失敗</returns>
        public override bool ConfirmAdmin(string password, Form parentForm)
        {
            MainControl.CConfirmAdminControl confirmAdminControl = new MainControl.CConfirmAdminControl(m_TargetDeviceManagementInfo, LogFolderPath, this);
            // Execute checks the password against the device described by the stored info.
            bool result = confirmAdminControl.Execute(password);
            // The stored info is replaced by a copy of the controller's info only on success, so a
            // rejected password leaves the previous info in place.
            if (result)
            {
                m_TargetDeviceManagementInfo = confirmAdminControl.DeviceManagementInfo.Copy();
            }
            return result;
        }

        /// <summary>
        /// AdminPasswordの変更
        /// </summary>
        /// <param name="oldPassword">使用するパスワード</param>
        /// <param name="newPassword">新しいパスワード</param>
        /// <param name="parentForm">親フォーム</param>
        /// <returns>true(変更):成功 false(変更):失敗</returns>
        public override bool ChangeAdminPassword(string oldPassword, string newPassword, Form parentForm)
        {
            bool result = false;

            return result;
        }

        /// <summary>
        /// 機器日時情報取得ダイアログ
        /// </summary>
        /// <param name="password">使用するパスワード</param>
        /// <param name="parentForm">親フォーム</param>
        /// <param name="_SetToLocalPc">ローカルPCの日時を設定するか</param>
        /// <param name="_DateTime">設定する日時</param>
        /// <param name="_TimeZone">設定するタイムゾーン</param>
        /// <returns>true(変更):成功 false(変更):失敗</returns>
        public override bool ChangeDeviceDateTime(string password, Form parentForm, bool _SetToLocalPc, DateTime _DateTime, String _TimeZone)
        {
            // Works on a copy, so writing the supplied password into AdminInfo here does not
            // change the plugin's TargetDeviceManagementInfo.
            CDeviceManagementInfo changeDeviceInfo = TargetDeviceManagementInfo.Copy();
            changeDeviceInfo.AdminInfo.Password = password;

            // _SetToLocalPc and parentForm are passed straight to the controller along with the
            // folders and CryptoKey.
            CSetDateTimeController setDateTimeController = new CSetDateTimeController(LogFolderPath, DataFolderPath, CryptoKey, changeDeviceInfo, _SetToLocalPc, parentForm);
            //目的の時刻設定をセット
            setDateTimeController.DateTimeSetting.Update(_DateTime);
            //タイムゾーンのセンターをseeに 高度な設定が無効なプロトコルでは、強制的にこちらを有効にする
            setDateTimeController.DateTimeSetting.ComDateTime.TimeZone2.Enable = Boolean.TrueString;
            setDateTimeController.DateTimeSetting.ComDateTime.TimeZone2 = CCommonTimeAccessValue.CreateTimeZone2(_TimeZone);
            // After Execute runs, LoadResult alone decides whether true or false is returned.
            setDateTimeController.Execute();
            if (setDateTimeController.LoadResult)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// 指定されたファイルの形式をV2(C#)形式に変換して返す
        /// </summary>
        /// <param name="fileName">フルパスのファイル名</param>
        /// <param name="cryptoKey">暗号用キー</param>
        /// <returns>指定されたファイルをCDeviceとして返す</returns>
        public override CDevice ConvertToV2DataFormat(string fileName, string cryptoKey)
        {
            // Conversion is delegated entirely; the stored info is not used or changed.
            return MainControl.CLocalFileConctol.GetDeviceData(fileName, cryptoKey);
        }

        /// <summary>
        ///  最終アクセス日時を更新して通知する。
        /// </summary>
        /// <param name="objDeviceManagementInfo">対象の機器管理情報</param>
        public void NotifyLastAccessDate(ref CDeviceManagementInfo objDeviceManagementInfo)
        {
            bool isChanged = false;
            // A single timestamp is taken, so every item stamped in one call carries the same
            // time.
            DateTime dt = DateAndTime.Now;

            // The DeviceInfo item is stamped only for a device that is not managed as a local
            // file.
            if (!(objDeviceManagementInfo.IsLocalFileManagement))
            {
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(
                    InterfaceDefine.CEnumDefine.EFunction.DeviceInfo
                ).LastAccessDate = dt;
                isChanged = true;
            }

            var loadConfigItemAdr = objDeviceManagementInfo.LoadConfigList.ItemByFunction(
                InterfaceDefine.CEnumDefine.EFunction.Address);
            // Address is stamped when it is marked to load and either the load option is AllRead
            // or the device is managed as a local file. For example, DoLoad true with another load
            // option on a networked device leaves Address unchanged.
            if (loadConfigItemAdr.DoLoad && (loadConfigItemAdr.LoadOption == InterfaceDefine.CEnumDefine.ELoadOption.AllRead || objDeviceManagementInfo.IsLocalFileManagement)) 
            {
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(
                    InterfaceDefine.CEnumDefine.EFunction.Address
                ).LastAccessDate = dt;
                isChanged = true;
            }

            var loadConfigItemBox = objDeviceManagementInfo.LoadConfigList.ItemByFunction(
                InterfaceDefine.CEnumDefine.EFunction.Box);
            // Box uses the same condition as Address, checked separately.
            if (loadConfigItemBox.DoLoad && (loadConfigItemBox.LoadOption == InterfaceDefine.CEnumDefine.ELoadOption.AllRead || objDeviceManagementInfo.IsLocalFileManagement))
            {
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(
                    InterfaceDefine.CEnumDefine.EFunction.Box
                ).LastAccessDate = dt;
                isChanged = true;
            }

            var loadConfigItemAuth = objDeviceManagementInfo.LoadConfigList.ItemByFunction(
                InterfaceDefine.CEnumDefine.EFunction.Auth);
            // Auth follows the same rule.
            if (loadConfigItemAuth.DoLoad && (loadConfigItemAuth.LoadOption == InterfaceDefine.CEnumDefine.ELoadOption.AllRead || objDeviceManagementInfo.IsLocalFileManagement))
            {
                objDeviceManagementInfo.LoadConfigList.ItemByFunction(
                    InterfaceDefine.CEnumDefine.EFunction.Auth
                ).LastAccessDate = dt;
                isChanged = true;
            }

            // A notification is sent only if at least one item was stamped. For example, a
            // networked device with all three DoLoad flags false still notifies, because
            // DeviceInfo was stamped, while a local-file device with all three false sends
            // nothing.
            if (isChanged)
            {
                // The notification receives a copy, not the caller's object.
                NotifyChangeDeviceManagement(objDeviceManagementInfo.Copy());
            }
        }


        /// <summary>
        /// 管理者切り替えダイアログ(GUI制御無し)を実施する
        /// </summary>
        /// <returns>管理者切り替えダイアログ(GUI制御無し)インタフェース</returns>
        public override IExecutableTask GetConfirmAdminWithoutGuiTask()
        {
            // Each task factory builds a task with the log and data folders and CryptoKey,
            // attaches a copy of the current info and returns it without running it.
            CConfirmAdminTask retThreadExecute = new CConfirmAdminTask(LogFolderPath, DataFolderPath, CryptoKey);
            retThreadExecute.DeviceManagementInfo = TargetDeviceManagementInfo.Copy();
            return retThreadExecute;
        }

        /// <summary>
        /// 複製元からの情報取得
        /// </summary>
        /// <param name="LogFileName">ログファイル名</param>
        /// <returns>転送元からの情報取得インタフェース</returns>
        public override IExecutableTask GetBulkCopySourceDeviceLoadTask(string LogFileName)
        {
            // The caller's LogFileName goes to the task alongside the log folder.
            CBulkCopySourceDeviceLoadTask retThreadExecute = new CBulkCopySourceDeviceLoadTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey);
            retThreadExecute.DeviceManagementInfo = TargetDeviceManagementInfo.Copy();
            return retThreadExecute;
        }

        /// <summary>
        /// 複製先の情報読み込みチェック
        /// </summary>
        /// <param name="LogFileName">ログファイル名</param>
        /// <returns>複製先の情報読み込みチェックインタフェース</returns>
        public override IExecutableTask GetBulkCopyDestinationConfirm(string LogFileName)
        {
            CBulkCopyDestinationConfirmTask retThreadExecute = new CBulkCopyDestinationConfirmTask(LogFolderPath, LogFileName, DataFolderPath, CryptoKey);
            retThreadExecute.DeviceManagementInfo = TargetDeviceManagementInfo.Copy();
            return retThreadExecute;
        }

        /// <summary>
        /// 複製先への書き込み
        /// </summary>
        /// <param name="_device">複製対象インスタンス</param>
        /// <param name="LogFileName">ログファイル名</param>
        /// <returns>複製先への書き込みインタフェース</returns>
        public override IExecutableTask GetBulkCopyWriteTask(CDevice _device, string LogFileName)
        {
            CBulkCopyWriteTask retThreadExecute = new CBulkCopyWriteTask(LogFolderPath, LogFileName
                                                                                , DataFolderPath, CryptoKey);
            // The data to be written is set on the task in addition to the management info.
            retThreadExecute.Device = _device;
            retThreadExecute.DeviceManagementInfo = TargetDeviceManagementInfo.Copy();
            return retThreadExecute;
        }
        #endregion

        /// <summary>
        /// 対象機種の設定を返す
        /// </summary>
        /// <returns>対象機種</returns>
        public CDeviceKeyCollection GetTargetDeviceCollection()
        {
            // A new collection is built on every call.
            CDeviceKeyCollection dic = new CDeviceKeyCollection();


            //ここに対象機種を追加する
            CDeviceKey key = new CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.20.2.1", "2.0", "DRADEVIO bizhub C352");
            // The collection receives key.Copy() rather than key itself, and the key variable is
            // reassigned for the next entry.
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.20.3.1", "2.0", "DRADEVIO bizhub C352");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.21.2.1", "2.0", "DRADEVIO bizhub C300");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.21.3.1", "2.0", "DRADEVIO bizhub C300");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.20.2.1", "2.0", "Generic 35C-3");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.20.3.1", "2.0", "Generic 35C-3");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.21.2.1", "2.0", "Generic 30C-1");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.21.3.1", "2.0", "Generic 30C-1");
            dic.Add(key.Copy());
            // The "2.2" entries repeat the "2.0" identifiers with only the last component changed
            // from 1 to 2.
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.20.2.2", "2.2", "DRADEVIO bizhub C352");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.20.3.2", "2.2", "DRADEVIO bizhub C352");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.21.2.2", "2.2", "DRADEVIO bizhub C300");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.1.1.2.1.21.3.2", "2.2", "DRADEVIO bizhub C300");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.20.2.2", "2.2", "Generic 35C-3");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.20.3.2", "2.2", "Generic 35C-3");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.21.2.2", "2.2", "Generic 30C-1");
            dic.Add(key.Copy());
            key = new CDeviceKey("1.3.6.1.4.1.18334.1.2.1.2.1.21.3.2", "2.2", "Generic 30C-1");
            dic.Add(key.Copy());
            // The collection holds 16 keys: 8 for version "2.0" and 8 for "2.2".
            return dic;
        }
    }
}
