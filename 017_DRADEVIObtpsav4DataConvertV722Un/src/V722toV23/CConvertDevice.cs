/*
 * Converts V722 device data down to the V23 data objects by passing almost every value through the
 * V30 format. Each wrapper first calls the V722-to-V30 converter of the same name and then gives
 * its result to the V30-to-V23 converter. Device data, IP filtering, weekly timers with lunch and
 * overtime, authentication settings, users, tracks and abbreviated entries each get such a
 * two-step wrapper. No state is kept between calls. The V30 objects are made inside each call and
 * then dropped, and only the caller's V23 destination, where there is one, reaches the second
 * step.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device;
using V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using V722 = DRADEVIO.bt.psa.v4.DataObjectV722;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV23
{
    /// <summary>
    /// V23デバイス情報を管理するクラス
    /// </summary>
    public class CConvertDevice
    {

        /// <summary>
        /// デバイス情報を変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>

        public static CDevice DeviceToV23(V722.CDevice _Device)
        {
            // Copies the six identity properties straight across without going through V30, unlike
            // the other methods here; the result is a new V23 device object.
            return new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>
        /// CDeviceData の変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        public static CDeviceData DataDataToV23(V722.Device.CDeviceData source, CAppOption oAppOption)
        {
            // Whole device data takes the two-step route: V722 to V30 using the application
            // options, then V30 to V23, which takes no options. There is no monochrome flag on
            // this path.
            return V30toV23.CConvertDevice.DataDataToV23(UnityToUnity.V722toV30.CConvertDevice .DataDataToV30(source, oAppOption));
        }
    }

    namespace Admin
    {
        /// <summary>
        /// V23アドミン設定情報を管理する
        /// </summary>
        public class CIPFiltering
        {

            /// <summary>
            /// IP Address Filteringのグループ情報を、V23のIP Address Filteringへ変換する
            /// </summary>
            /// <param name="source">変換グループ情報</param>
            /// <param name="dest">変換結果を格納するV23データ</param>
            /// <returns>変換後のグループ</returns>
            public static V23.Device.AdminSetting.Network.CIPFiltering ConvertItem(V722.Device.AdminSetting.Network.CIPFiltering source, ref V23.Device.AdminSetting.Network.CIPFiltering dest)
            {
                // The V30 target is a local that starts null and is passed by ref, so the first
                // converter supplies its own result; V23Object holds that V30 result as input for
                // the second step.
                V30.Device.AdminSetting.Network.CIPFiltering V3dest = null;
                V30.Device.AdminSetting.Network.CIPFiltering V23Object =
                    UnityToUnity.V722toV30.Admin.CIPFiltering.ConvertItem(source, ref V3dest);

                // The caller's dest goes by ref to the V30-to-V23 step, so anything that converter
                // assigns to it reaches the caller; the return value comes from that step.
                return V30toV23.Admin.CIPFiltering.ConvertItem(V23Object, ref dest);

            }

            /// <summary>
            /// IPAddressFilteringの許可/拒否IPアドレス範囲情報を変換する
            /// </summary>
            /// <param name="sourceList">変換する許可/拒否IPアドレス範囲情報</param>
            /// <returns>変換した許可/拒否IPアドレス範囲情報</returns>
            public static V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(V722.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
            {
                // The range list is converted to V30 first, and that V30 list is then converted to
                // V23, with no destination object on either step.
                V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange V30List = UnityToUnity.V722toV30.Admin.CIPFiltering.ConvertList(sourceList);
                return V30toV23.Admin.CIPFiltering.ConvertList(V30List);
            }
        }
        /// <summary>
        /// 各カウンタ毎週月間タイマに関する設定を管理する
        /// </summary>
        public class CWeeklyTimer
        {

            /// <summary>
            /// 各カウンタ毎週月間タイマ設定情報を、V23の各カウンタ毎週月間タイマ設定情報へ変換する
            /// </summary>
            /// <param name="source">変換対象となる情報</param>
            /// <param name="dest">変換結果を格納するV23データ。空で渡された場合は、新規にインスタンスを生成して結果を返す</param>
            /// <returns></returns>
            public static V23.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(V722.Device.AdminSetting.Permanent.CWeeklyTimer source, ref V23.Device.AdminSetting.Permanent.CWeeklyTimer dest)
            {
                // The V30 timer is a local that starts null, so the V722-to-V30 step builds its
                // own V30 object.
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer V30Timer = null;
                DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer dataObjectV30 = UnityToUnity.V722toV30.Admin.CWeeklyTimer.ConvertItem(source, ref V30Timer);
                // Unlike the IP-filtering and authentication wrappers, this one makes sure dest
                // exists before the second step. The V30-to-V23 converter therefore always gets a
                // non-null V23 object, and the caller's variable is set even when it came in null.
                if (dest == null)
                    dest = new V23.Device.AdminSetting.Permanent.CWeeklyTimer();
                return V30toV23.Admin.CWeeklyTimer.ConvertItem(dataObjectV30, ref dest);
            }

            /// <summary>
            /// 週単位のタイマ設定情報を、V23の週単位のタイマ設定情報リストへ変換する
            /// </summary>
            /// <param name="sourceList">変換対象となる情報リスト</param>
            /// <returns>変換結果を格納するV23データリストインスタンス。</returns>
            public static V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(V722.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
            {
                // The whole collection is converted to V30 in one call and then passed on; there
                // is no per-item loop here.
                V30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection V3Collection = UnityToUnity.V722toV30.Admin.CWeeklyTimer.ConvertList(sourceList);           
                return V30toV23.Admin.CWeeklyTimer.ConvertList(V3Collection);
            }

            /// <summary>
            /// 昼休み設定情報を、V23の昼休み設定情報へ変換する
            /// </summary>
            /// <param name="source">変換対象となる情報</param>
            /// <param name="dest">変換結果を格納するV23データ。空で渡された場合は、新規にインスタンスを生成して結果を返す</param>
            /// <returns>昼休み設定情報</returns>
            public static V23.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(V722.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref V23.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
            {
                // Same pattern as ConvertItem: a null V30 start, dest created when it is null,
                // then the V30-to-V23 step fills it.
                V30.Device.AdminSetting.Permanent.Parameter.CLunchTime V3Time = null;
                V30.Device.AdminSetting.Permanent.Parameter.CLunchTime dataObjectV30 = UnityToUnity.V722toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, ref V3Time);
                if (dest == null)
                    dest = new V23.Device.AdminSetting.Permanent.Parameter.CLunchTime();
                return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(dataObjectV30, ref dest);
            }

            /// <summary>
            /// 残業時間設定情報を、V23の残業時間設定情報へ変換する
            /// </summary>
            /// <param name="source">変換対象となる情報</param>
            /// <param name="dest">変換結果を格納するV23データ。空で渡された場合は、新規にインスタンスを生成して結果を返す</param>
            /// <returns>残業時間設定情報</returns>
            public static V23.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(V722.Device.AdminSetting.Permanent.Parameter.COverTime source, ref V23.Device.AdminSetting.Permanent.Parameter.COverTime dest)
            {
                // Overtime follows the lunch-time pattern; an existing dest is passed on as it is,
                // and a new one is made only when dest is null.
                V30.Device.AdminSetting.Permanent.Parameter.COverTime V3Time = null;
                V30.Device.AdminSetting.Permanent.Parameter.COverTime dataObjectV30 = UnityToUnity.V722toV30.Admin.CWeeklyTimer.ConvertOverTime(source, ref V3Time);
                if (dest == null)
                    dest = new V23.Device.AdminSetting.Permanent.Parameter.COverTime();
                return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(dataObjectV30, ref dest);
            }
        }

    }
    namespace UserAuth
    {
        /// <summary>
        /// 認証設定情報を管理するクラス
        /// </summary>
        public class CAuthSetting
        {

            /// <summary>
            /// 認証設定情報の変換
            /// </summary>
            /// <param name="source"></param>
            /// <param name="dest"></param>
            /// <param name="IsNeedTrack"></param>
            /// <returns></returns>
            public static V23.Device.UserAuth.CAuthSetting ConvertItem(V722.Device.UserAuth.CAuthSetting source, ref V23.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
            {
                // IsNeedTrack goes only to the V722-to-V30 step; the V30-to-V23 converter takes no
                // such flag, so the flag can affect only the first step.
                V30.Device.UserAuth.CAuthSetting V3dest = null;
                V30.Device.UserAuth.CAuthSetting V30AuthSetting = UnityToUnity.V722toV30.UserAuth.CAuthSetting.ConvertItem(source, ref V3dest, IsNeedTrack);

                // dest is not created here when it is null; a null dest goes as it is to the
                // second converter by ref.
                return V30toV23.UserAuth.CAuthSetting.ConvertItem(V30AuthSetting, ref dest);
            }

            /// <summary>
            /// Active Directory ドメイン情報を、V23の Active Directory ドメイン情報へ変換します。
            /// </summary>
            /// <param name="source">変換前 Active Directory ドメイン情報</param>
            /// <returns>Active Directory ドメイン情報</returns>
            public static V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(V722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
            {
                // Active Directory domain info goes through V30 with no destination object, and
                // the V23 value from the second step is returned directly.
                V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo V30Source = UnityToUnity.V722toV30.UserAuth.CAuthSetting.ConvertList(source);
                return V30toV23.UserAuth.CAuthSetting.ConvertList(V30Source);
            }

        }

        /// <summary>
        /// V23ユーザ情報を管理するクラス
        /// </summary>
        public class CUser
        {

            /// <summary>
            /// ユーザー情報を、V23のユーザー情報へ変換する
            /// </summary>
            /// <param name="sourceList">変換対象のユーザー情報</param>
            /// <returns>変換結果を格納したユーザー情報</returns>

            public static V23.Device.UserAuth.CUserInfoCollection CreateCollection(V722.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
            {
                // oAppOption is used only in the V722-to-V30 step; the V30-to-V23 collection
                // converter takes just the collection.
                V30.Device.UserAuth.CUserInfoCollection V3Collection = UnityToUnity.V722toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption);
                return V30toV23.UserAuth.CUser.CreateCollection(V3Collection);
            }

            /// <summary>
            /// ユーザー情報を、V23のユーザー情報リストへ変換する
            /// </summary>
            /// <param name="sourceList">変換対象のユーザー情報</param>
            /// <param name="destList">変換結果を格納する</param>
            /// <param name="intStartIndex">destListの個数が足りなかったの場合に、データを追加する場合の開始位置</param>
            /// <returns>変換された件数(プロトコル変更毎の変換では、通知された情報以上の情報が返却される場合があるので、
            /// 戻り値にて実際に変換された件数を通知する)</returns>
            public static int MoveCollection(V722.Device.UserAuth.CUserInfoCollection sourceList, ref V23.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
            {
                // The whole sourceList is first converted into a new V30 collection, and the V30
                // MoveCollection then writes it into destList from intStartIndex. The count
                // returned comes from that second step, so it is counted against the V30
                // collection, not against sourceList.
                V30.Device.UserAuth.CUserInfoCollection V3Collection = UnityToUnity.V722toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption);
                return V30toV23.UserAuth.CUser.MoveCollection(V3Collection, ref destList, intStartIndex);
            }

            /// <summary>
            /// ユーザー情報を変換する
            /// </summary>
            /// <param name="source">変換するユーザー情報</param>
            /// <param name="dest">変換したユーザー情報を格納する</param>
            /// <returns>変換したユーザー情報</returns>
            public static V23.Device.UserAuth.CUserInfo ConvertItem(V722.Device.UserAuth.CUserInfo source, V23.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
            {
                // Passes null as the V30 destination. dest is passed by value here, unlike the ref
                // parameters elsewhere, so only the returned object is sure to hold the result.
                V30.Device.UserAuth.CUserInfo V30UserInfo = UnityToUnity.V722toV30.UserAuth.CUser.ConvertItem(source, null, oAppOption);
                return V30toV23.UserAuth.CUser.ConvertItem(V30UserInfo, dest);
            }

            /// <summary>
            /// ユーザー認証設定情報を変換する
            /// </summary>
            /// <param name="source">変換する認証ユーザー設定情報</param>
            /// <param name="dest">変換結果の認証ユーザー設定情報を格納する</param>
            /// <returns>変換された認証ユーザー情報情報</returns>
            public static V23.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(V722.Device.UserAuth.Parameter.CAuthUserSetting source, ref V23.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
            {
                // The V30 step gets the options and a null ref target, and the V23 step gets the
                // caller's dest by ref.
                V30.Device.UserAuth.Parameter.CAuthUserSetting V3dest = null;
                V30.Device.UserAuth.Parameter.CAuthUserSetting V30Setting = UnityToUnity.V722toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref V3dest, oAppOption);

                return V30toV23.UserAuth.CUser.ConvertAuthUserSetting(V30Setting, ref dest);
            }

            /// <summary>
            /// 機能別カウンタをV23の形式へ変換する
            /// </summary>
            /// <param name="source">変換する機能別カウンタ</param>
            /// <param name="dest">変換結果を格納する機能別カウンタ</param>
            /// <returns>変換した機能別カウンタ</returns>
            public static V23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V722.Device.UserAuth.Parameter.CTypeCounter source, ref V23.Device.UserAuth.Parameter.CTypeCounter dest)
            {
                // Counter conversions take no application options; both steps use ref
                // destinations, and the V30 one starts null.
                V30.Device.UserAuth.Parameter.CTypeCounter V3dest = null;
                V30.Device.UserAuth.Parameter.CTypeCounter V30Counter = UnityToUnity.V722toV30.UserAuth.CUser.ConvertTypeCounter(source, ref V3dest);
                return V30toV23.UserAuth.CUser.ConvertTypeCounter(V30Counter, ref dest);
            }

            /// <summary>
            /// 用紙サイズ別カウンタをV23の形式へ変換する
            /// </summary>
            /// <param name="source">変換する用紙サイズ別カウンタ</param>
            /// <param name="dest">変換結果を格納する用紙サイズ別カウンタ</param>
            /// <returns>変換した用紙サイズ別カウンタ</returns>
            public static V23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V722.Device.UserAuth.Parameter.CSizeCounter source, ref V23.Device.UserAuth.Parameter.CSizeCounter dest)
            {
                // Size counters mirror the type counters: a null local V30 target, then the
                // caller's dest by ref in the V23 step.
                V30.Device.UserAuth.Parameter.CSizeCounter V3dest = null;
                V30.Device.UserAuth.Parameter.CSizeCounter V30Counter = UnityToUnity.V722toV30.UserAuth.CUser.ConvertSizeCounter(source, ref V3dest);
                return V30toV23.UserAuth.CUser.ConvertSizeCounter(V30Counter, ref dest);
            }
        }

        /// <summary>
        /// V23トラック情報を管理するクラス
        /// </summary>
        public class CTrack
        {
            /// <summary>
            /// トラック情報を、V23のトラック情報へ変換する
            /// </summary>
            /// <param name="sourceList">変換対象のトラック情報</param>
            /// <returns>変換結果を格納したトラック情報</returns>

            public static V23.Device.UserAuth.CTrackInfoCollection CreateCollection(V722.Device.UserAuth.CTrackInfoCollection sourceList)
            {
                // On this path, track collections take neither application options nor a
                // monochrome flag.
                V30.Device.UserAuth.CTrackInfoCollection V3Collection =
                    UnityToUnity.V722toV30.UserAuth.CTrack.CreateCollection(sourceList);
                return V30toV23.UserAuth.CTrack.CreateCollection(V3Collection);
            }

            /// <summary>
            /// トラック情報を、V23のトラック情報リストへ変換する
            /// </summary>
            /// <param name="sourceList">変換対象のトラック情報</param>
            /// <param name="destList">変換結果を格納する</param>
            /// <param name="intStartIndex">destListの個数が足りなかったの場合に、データを追加する場合の開始位置</param>
            /// <returns>変換された件数(プロトコル変更毎の変換では、通知された情報以上の情報が返却される場合があるので、
            /// 戻り値にて実際に変換された件数を通知する)</returns>
            public static int MoveCollection(V722.Device.UserAuth.CTrackInfoCollection sourceList, ref V23.Device.UserAuth.CTrackInfoCollection destList, int intStartIndex)
            {
                // As with users, the whole source is turned into a V30 collection before the V30
                // MoveCollection places it into destList from intStartIndex and returns its count.
                V30.Device.UserAuth.CTrackInfoCollection V3Collection =
                    UnityToUnity.V722toV30.UserAuth.CTrack.CreateCollection(sourceList);

                return V30toV23.UserAuth.CTrack.MoveCollection(V3Collection, ref destList, intStartIndex);
            }

            /// <summary>
            /// トラック情報のコンバート
            /// </summary>
            /// <param name="source"></param>
            /// <param name="dest"></param>
            /// <returns></returns>
            public static V23.Device.UserAuth.CTrackInfo ConvertItem(V722.Device.UserAuth.CTrackInfo source, V23.Device.UserAuth.CTrackInfo dest )
            {
                // Nests both steps in one expression. The inner call converts to V30 with a null
                // target, and the outer call receives dest by value and returns the V23 item.
                return V30toV23.UserAuth.CTrack.ConvertItem(UnityToUnity.V722toV30.UserAuth.CTrack.ConvertItem(source, null), dest);
            }

            /// <summary>
            /// トラック設定情報をV23の形式へ変換する
            /// </summary>
            /// <param name="source">変換するトラック設定情報</param>
            /// <param name="dest">変換結果を格納するトラック設定情報</param>
            /// <returns>変換したトラック設定情報</returns>
            public static V23.Device.UserAuth.Parameter.CTrackSetting ConvertTrackSetting(V722.Device.UserAuth.Parameter.CTrackSetting source,ref V23.Device.UserAuth.Parameter.CTrackSetting dest)
            {
                // Track settings use a null V30 target and the caller's dest by ref, as the other
                // setting wrappers do.
                V30.Device.UserAuth.Parameter.CTrackSetting V3dest = null;
                V30.Device.UserAuth.Parameter.CTrackSetting V30Setting = UnityToUnity.V722toV30.UserAuth.CTrack.ConvertTrackSetting(source, ref V3dest);

                return V30toV23.UserAuth.CTrack.ConvertTrackSetting(V30Setting, ref dest);
            }

            /// <summary>
            /// 機能別カウンタをV23の形式へ変換する
            /// </summary>
            /// <param name="source">変換する機能別カウンタ</param>
            /// <param name="dest">変換結果を格納する機能別カウンタ</param>
            /// <returns>変換した機能別カウンタ</returns>
            public static V23.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V722.Device.UserAuth.Parameter.CTypeCounter source,ref  V23.Device.UserAuth.Parameter.CTypeCounter dest)
            {
                // Track counters go through the CTrack converters, not the CUser ones, even though
                // the source and result types are the same as in CUser.ConvertTypeCounter.
                V30.Device.UserAuth.Parameter.CTypeCounter V3dest = null;
                V30.Device.UserAuth.Parameter.CTypeCounter V30Counter = UnityToUnity.V722toV30.UserAuth.CTrack.ConvertTypeCounter(source, ref V3dest);

                return V30toV23.UserAuth.CTrack.ConvertTypeCounter(V30Counter, ref dest);
            }

            /// <summary>
            /// 用紙サイズ別カウンタをV23の形式へ変換する
            /// </summary>
            /// <param name="source">変換する用紙サイズ別カウンタ</param>
            /// <param name="dest">変換結果を格納する用紙サイズ別カウンタ</param>
            /// <returns>変換した用紙サイズ別カウンタ</returns>
            public static V23.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V722.Device.UserAuth.Parameter.CSizeCounter source,ref  V23.Device.UserAuth.Parameter.CSizeCounter dest)
            {
                // Likewise, the CTrack size-counter converters are used here, so a change to the
                // CUser size-counter path does not carry over to tracks.
                V30.Device.UserAuth.Parameter.CSizeCounter V3dest = null;
                V30.Device.UserAuth.Parameter.CSizeCounter V30Counter = UnityToUnity.V722toV30.UserAuth.CTrack.ConvertSizeCounter(source, ref V3dest);
                return V30toV23.UserAuth.CTrack.ConvertSizeCounter(V30Counter,ref dest);
            }
        }
    }
    namespace Address
    {
        /// <summary>
        /// 短縮情報を管理するクラス
        /// </summary>
        public class CAbbr
        {
            /// <summary>
            /// 短縮情報を、V23の短縮情報へ変換する
            /// </summary>
            /// <param name="sourceList">変換対象の短縮情報</param>
            /// <returns>変換結果を格納した短縮情報</returns>

            public static V23.Device.Address.CAbbrCollection CreateCollection(V722.Device.Address.CAbbrCollection sourceList)
            {
                // Abbreviated entries go to V30 as a whole collection and then to V23, with no
                // options involved.
                V30.Device.Address.CAbbrCollection V3Collection =
                    UnityToUnity.V722toV30.Address.CAbbr.CreateCollection(sourceList);
                return V30toV23.Address.CAbbr.CreateCollection(V3Collection);
            }

            /// <summary>
            /// 短縮情報を、V23の短縮情報リストへ変換する
            /// </summary>
            /// <param name="sourceList">変換対象の短縮情報</param>
            /// <param name="destList">変換結果を格納する</param>
            /// <param name="intStartIndex">destListの個数が足りなかったの場合に、データを追加する場合の開始位置</param>
            /// <returns>変換された件数(プロトコル変更毎の変換では、通知された情報以上の情報が返却される場合があるので、
            /// 戻り値にて実際に変換された件数を通知する)</returns>
            public static int MoveCollection(V722.Device.Address.CAbbrCollection sourceList, ref V23.Device.Address.CAbbrCollection destList, int intStartIndex)
            {
                // The V30 collection is built from the entire sourceList on every call;
                // intStartIndex does not reach the first step and applies only to positions in
                // destList.
                V30.Device.Address.CAbbrCollection V3Collection =
                    UnityToUnity.V722toV30.Address.CAbbr.CreateCollection(sourceList);

                return V30toV23.Address.CAbbr.MoveCollection(V3Collection, ref destList, intStartIndex);
            }

            /// <summary>
            /// 短縮情報を変換する
            /// </summary>
            /// <param name="source">変換する短縮情報</param>
            /// <param name="dest">変換した短縮情報を格納する</param>
            /// <returns>変換した短縮情報</returns>
            public static V23.Device.Address.CAbbr ConvertItem(V722.Device.Address.CAbbr source, ref V23.Device.Address.CAbbr dest)
            {
                // V30User holds the V30 abbreviated entry made with a null ref target; the
                // caller's dest then goes by ref to the second step.
                V30.Device.Address.CAbbr V3dest = null;
                V30.Device.Address.CAbbr V30User = UnityToUnity.V722toV30.Address.CAbbr.ConvertItem(source, ref V3dest);

                return V30toV23.Address.CAbbr.ConvertItem(V30User, ref dest);
            }
        }
    }

}
