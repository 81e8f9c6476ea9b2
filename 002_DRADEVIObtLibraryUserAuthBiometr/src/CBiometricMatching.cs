/*
 * Wraps one CJoumonControl instance behind IBiometricMatching: the constructor creates, configures
 * and initialises it, AddStoredTemplate and Verify forward their template strings to it and return
 * its results, and Dispose clears it and sets the field to null, so neither method may be called
 * after Dispose.
 */
using DRADEVIO.bt.Library.UserAuth.BiometricLibrary;
using KMJoumonAPI;

namespace DRADEVIO.bt.Library.UserAuth.BiometricLibrary102
{
    public class CBiometricMatching : IBiometricMatching
    {

        #region メンバ
        private CJoumonControl m_Joumon;
        private const int JMNAPI_DEVICEJ300 = 3;
        #endregion

        #region コンストラクタ/デストラクタ
        public CBiometricMatching()
        {
            m_Joumon = new CJoumonControl();
            m_Joumon.TargetCPU = 0;
            m_Joumon.DeviceType = JMNAPI_DEVICEJ300;
            m_Joumon.InitDevice();
            return;
        }

        public void Dispose()
        {
            // The null check makes repeated Dispose calls do nothing.
            if (m_Joumon != null)
            {
                m_Joumon.Clear();
                m_Joumon = null;
            }
        }
        #endregion

        #region パブリック メソッド
        public bool AddStoredTemplate(string storedTemplate)
        {
            return m_Joumon.AddStoredTemplateForVerify(storedTemplate);
        }

        public bool Verify(string matchingTemplate)
        {
            // The second argument is always 0 here.
            return m_Joumon.VerifyMatchMN(matchingTemplate, 0);
        }
        #endregion
    }
}
