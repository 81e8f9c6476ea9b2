/*
 * Upgrades user-authentication settings and Active Directory domain info from Ver2.3 to Ver7.16.
 * Each object passes through two existing converters in turn, V23toV30 and then V30toV716. Neither
 * method maps fields itself, so field-level behaviour lives in those converters. The caller's dest
 * and the monochrome flag reach only the second stage.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV716.UserAuth
{
    public class CAuthSetting
    {
        /// <summary>
        /// ユーザー認証クラスのコンバート
        /// </summary>
        /// <param name="source">ユーザー認証クラス</param>
        /// <param name="dest">ユーザー認証クラス(Ver2.3),参照先</param>
        /// <returns>ユーザー認証クラス(Ver2.3)</returns>
        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting dest, Boolean IsMonochrom)
        {
             // The V30 intermediate goes into a null local passed by ref, so the caller's dest is
             // never handed to the V23-to-V30 step. Only the final stage can fill or replace it,
             // and because dest is ref, a replacement there reaches the caller.
             DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting tmp = null;
             DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting tmpData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref tmp);
             return V30toV716.UserAuth.CAuthSetting.ConvertItem(tmpData, ref dest, IsMonochrom);
        }

        /// <summary>
        /// アカウントトラック認証用活性ディレクトリドメイン情報クラスのコンバート
        /// </summary>
        /// <param name="source">アカウントトラック認証用活性ディレクトリドメイン情報クラス(Ver2.3)</param>
        /// <param name="dest">アカウントトラック認証用活性ディレクトリドメイン情報クラス,参照先</param>
        /// <returns>アカウントトラック認証用活性ディレクトリドメイン情報クラス</returns>
        static public DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Same two-stage chain for the domain info: the first stage's result feeds the second,
            // and the second stage's return value is passed back unchanged.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tmp = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo tmpData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref tmp);
            return V30toV716.UserAuth.CAuthSetting.ConvertList(tmpData, ref dest);
        }
    }
}
