namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.Common
{
    /// <summary>
    /// 列挙型定義.
    /// </summary>
    public class CEnumDefine
    {
        /// <summary>
        /// A field of this type left unset reads as Modified, the zero member.
        /// </summary>
        public enum EEditFlag
        {
            Modified,
            Appended,
            Deleted,
            Registered,
            NotRegistered,
            OnError,
            OnErrorDuplicate,
            // The states that CAuthSetting's Is*Error and Is*Edited functions test.
            Added,
            Error,
            Update
        }
    }
}
