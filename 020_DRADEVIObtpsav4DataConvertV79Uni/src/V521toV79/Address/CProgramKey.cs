/*
 * Converts V5.2.1 program keys to V7.9. The collection overload converts each item in order. The
 * item overload fills defaults, copies members by reflection in PropToField mode, then sets the
 * edit flag through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V521toV79.Address
{
    using v521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device;
    using v79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

    /// <summary>
    /// プログラムキー情報オブジェクトのコンバータ機能を提供
    /// </summary>
    public class CProgramKey
    {

        #region Reference

        /// <summary>
        /// A null source collection makes the foreach throw; an empty one yields an empty
        /// collection.
        /// </summary>
        public static v79.Address.CProgramKeyCollection Convert(v521.Address.CProgramKeyCollection sourceList)
        {
            // 戻り値用データ格納領域を準備
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection tempDest =
                new DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection();

            // コレクションデータのコンバート
            foreach (DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey sItem in sourceList)
            {
                // アイテムデータのコンバート
                tempDest.Add(Convert(sItem));
            }

            return tempDest;
        }

        public static v79.Address.CProgramKey Convert(v521.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey tempDest = new v79.Address.CProgramKey();
            // Defaults are set first, so any member the reflection transfer does not reach keeps
            // its default value.
            tempDest.SetDefault(true);
            // まずリフレクションを試行する
            object obj = tempDest;
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            #region 個別処理

            // Assigned after the reflection transfer, so the converted edit flag replaces whatever
            // the transfer wrote.
            tempDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            #endregion

            return tempDest;
        }

        #endregion Reference
    }
}
