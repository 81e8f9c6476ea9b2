/*
 * Wraps a CJoumonControl for template matching: the constructor configures and initializes it,
 * AddStoredTemplate and Verify forward templates to it and return its result, and Dispose clears
 * it.
 */
using KMJoumonAPI;

namespace DRADEVIO.bt.Library.UserAuth.BiometricLibrary
{
    public class CBiometricMatching : IBiometricMatching
    {
        private CJoumonControl m_Joumon;
        private const int JMNAPI_DEVICE_AU101 = 2;

        public CBiometricMatching()
        {
            m_Joumon = new CJoumonControl();
            m_Joumon.TargetCPU = TargetCPUEnum.TARGET_CPU_EXTERNAL;
            m_Joumon.DeviceType = JMNAPI_DEVICE_AU101;
            m_Joumon.InitDevice();
        }

        public void Dispose()
        {
            if (m_Joumon != null)
            {
                m_Joumon.Clear();
                // Once this is null, a second Dispose does nothing, but AddStoredTemplate or
                // Verify would throw NullReferenceException.
                m_Joumon = null;
            }
        }

        public bool AddStoredTemplate(string storedTemplate)
        {
            return m_Joumon.AddStoredTemplateForVerify(storedTemplate);
        }

        public bool Verify(string matchingTemplate)
        {
            // The target passed here is the same external-CPU value the constructor assigns to
            // TargetCPU.
            return m_Joumon.VerifyMatchMN( matchingTemplate, TargetCPUEnum.TARGET_CPU_EXTERNAL );
        }
    }
}
