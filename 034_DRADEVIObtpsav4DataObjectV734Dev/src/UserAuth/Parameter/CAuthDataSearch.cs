using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// ユーザー情報の個人設定がない場合の扱い. The switch of V69's class; its server settings are left out.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CAuthDataSearch
    {
        public string Enable = "";

        public CAuthDataSearch Copy()
        {
            CAuthDataSearch objNew = new CAuthDataSearch();
            objNew.Enable = Enable;
            return objNew;
        }

        public bool Equals(CAuthDataSearch objInfo)
        {
            if (!string.Equals(Enable, objInfo.Enable)) return false;
            return true;
        }
    }
}
