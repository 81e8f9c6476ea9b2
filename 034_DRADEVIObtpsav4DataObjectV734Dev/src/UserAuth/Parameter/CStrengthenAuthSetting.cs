using System.Xml.Serialization;

namespace DRADEVIO.bt.psa.v4.DataObjectV734.Device.UserAuth.Parameter
{
    /// <summary>
    /// 履歴情報からの認証情報入力設定. The switch of V69's class; its domain setting is left out.
    /// </summary>
    [XmlType(Namespace = "DataObjectV734.Device.UserAuth.Parameter")]
    public class CStrengthenAuthSetting
    {
        public string Enable = "";

        public CStrengthenAuthSetting Copy()
        {
            CStrengthenAuthSetting objNew = new CStrengthenAuthSetting();
            objNew.Enable = Enable;
            return objNew;
        }

        public bool Equals(CStrengthenAuthSetting objInfo)
        {
            if (!string.Equals(Enable, objInfo.Enable)) return false;
            return true;
        }
    }
}
