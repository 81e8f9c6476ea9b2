// Written from the V612toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V612toV727.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V612toV727.Address
{
    using SourceCProgramKey = DataObjectV612.Device.Address.CProgramKey;
    using DestCProgramKey = DataObjectV727.Device.Address.CProgramKey;
    using SourceCProgramKeyCollection = DataObjectV612.Device.Address.CProgramKeyCollection;
    using DestCProgramKeyCollection = DataObjectV727.Device.Address.CProgramKeyCollection;

    /// <summary>
    /// Converts V612 program-key entries to V727 entries, copying most values by reflection instead
    /// of naming each field.
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// Address.ProgramKeyを変換
        /// </summary>
        /// <param name="sourceList">変換元Address.ProgramKey リスト</param>
        /// <returns>変換後Address.ProgramKeyリスト</returns>
        public static DestCProgramKeyCollection Convert(SourceCProgramKeyCollection sourceList)
        {
            //new送信先リスト作成
            var destList = new DestCProgramKeyCollection();
            // Each source entry yields one new destination entry in the same order, and an empty
            // source yields an empty collection.
            foreach (SourceCProgramKey convertSource in sourceList)
            {
                // 個々のProgramKey情報の変換
                destList.Add(Convert(convertSource));
            }
            return destList;
        }

        /// <summary>
        /// Address.ProgramKey情報変換
        /// </summary>
        /// <param name="source">変換元ProgramKey情報</param>
        /// <returns>変換後ProgramKey情報</returns>
        public static DestCProgramKey Convert(SourceCProgramKey source)
        {
            DestCProgramKey dest = new DestCProgramKey();
            // Defaults are applied first, so any V727 member that the reflection copy does not
            // reach keeps its default value.
            dest.SetDefault(true);

            // Transfer takes its target by ref as an object, so dest is passed through obj; the
            // method returns dest, not obj.
            object obj = dest;
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // The edit flag is set after the transfer, so the value mapped by GetEditFlag replaces
            // whatever the reflection copy left in that member.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
