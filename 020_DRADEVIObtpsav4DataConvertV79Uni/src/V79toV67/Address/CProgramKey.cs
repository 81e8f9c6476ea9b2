/*
 * Converts V79 program key entries into V67 ones. The list converter passes each entry to the item
 * converter, in order and without filtering. The item converter sets defaults, then calls
 * CTransferByReflection.Transfer in FieldToProp mode, then overwrites the edit flag with the value
 * mapped through CCommon.GetEditFlag.
 */
using System;

using V67 = DRADEVIO.bt.psa.v4.DataObjectV67;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV67.Address
{
    /// <summary>
    /// ダウングレード用クラス：本体向け登録宛先情報クラス
    /// </summary>
    public class CProgramKey {
        #region ■■ V79 → V67 ■■
        #region ●● CProgramKeyCollection「short」 ●●
        /// <summary>
        /// ProgramKeyCollectionの変換を行います。
        /// </summary>
        /// <param name="sourceList">変換元ProgramKeyCollection</param>
        /// <returns>変換後ProgramKeyCollection</returns>
        public static V67.Device.Address.CProgramKeyCollection Convert( V79.Device.Address.CProgramKeyCollection sourceList ) {
            // An empty source gives an empty list, and a null source makes the foreach throw.
            V67.Device.Address.CProgramKeyCollection destList = new V67.Device.Address.CProgramKeyCollection();
            foreach ( V79.Device.Address.CProgramKey source in sourceList ) {
                destList.Add( Convert( source ) );
            }

            return destList;
        }
        #endregion

        #region ●● CProgramKey「short」 ●●
        /// <summary>
        /// CProgramKeyアイテムの変換を行います。
        /// </summary>
        /// <param name="source">変換元CProgramKey</param>
        /// <returns>変換後CProgramKey</returns>
        public static V67.Device.Address.CProgramKey Convert( V79.Device.Address.CProgramKey source ) {
            V67.Device.Address.CProgramKey dest = new V67.Device.Address.CProgramKey();

            // Defaults come first, so members that the transfer does not write keep their default
            // values.
            dest.SetDefault( true );
            // The code keeps using dest after the call, so it relies on Transfer filling the
            // object passed in.
            object destObject = dest;
            CTransferByReflection.Transfer( source, ref destObject, CTransferByReflection.CopyMethod.FieldToProp );

            #region 編集フラグ変換
            // This runs after the transfer, so the mapped edit flag is the final value.
            dest.EditFlag = Common.CCommon.GetEditFlag( source.EditFlag );
            #endregion

            return dest;
        }
        #endregion
        #endregion
    }
}
