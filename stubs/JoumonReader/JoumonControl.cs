// Stand-in for the finger-vein reader's ActiveX control, whose interop is part 079 (KMJoumonAPI): no reader
// and no COM can be had here. It has the interop's assembly name and the members that 002, 095 and 124 call,
// and runs in its place.
// The reader is attached when the environment variable PSA_JOUMON_FINGER is set; the file it names is the
// finger on the reader. Each capture reads the file: its SHA-256 digest is the captured template, and
// templates match when their digests are equal. No file, or an empty one, is a capture that timed out.
namespace KMJoumonAPI
{
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Security.Cryptography;

    public enum CaptureStatusEnum
    {
        Success = 0,
        Timeout,
    }

    // The callers pass these as numbers; the stand-in has no LEDs and one security level.
    public enum LEDColorEnum
    {
    }

    public enum LEDOnOffEnum
    {
    }

    public enum SecurityLevelEnum
    {
    }

    public enum TargetCPUEnum
    {
    }

    public delegate void _IJoumonControlEvents_OnCaptureEventHandler(CaptureStatusEnum Status);

    public interface _IJoumonControlEvents_Event
    {
        event _IJoumonControlEvents_OnCaptureEventHandler OnCapture;
    }

    public interface IJoumonControl
    {
        TargetCPUEnum TargetCPU { get; set; }
        int DeviceType { get; set; }
        void InitDevice();
        void Clear();
        bool AddStoredTemplateForVerify(string _StoredTemplate);
        bool VerifyMatchMN(string MatchingTemplate, TargetCPUEnum sourceCpuType);
    }

    public interface CJoumonControl : IJoumonControl, _IJoumonControlEvents_Event
    {
    }

    public class CJoumonControlClass : IJoumonControl, CJoumonControl, _IJoumonControlEvents_Event
    {
        /// <summary>The environment variable that attaches the reader and names the finger file.</summary>
        public const string FINGER_SETTING = "PSA_JOUMON_FINGER";

        private string m_FingerFile;
        private byte[] m_Capture;
        private readonly List<string> m_Captured = new List<string>();
        private string m_Selected;
        private readonly List<string> m_StoredForVerify = new List<string>();

        public event _IJoumonControlEvents_OnCaptureEventHandler OnCapture;

        public SecurityLevelEnum SecurityLevel { get; set; }
        public TargetCPUEnum TargetCPU { get; set; }
        public int DeviceType { get; set; }

        /// <summary>Nothing to prepare: the stand-in has no hardware.</summary>
        public void InitDevice()
        {
        }

        public bool OpenDevice()
        {
            m_FingerFile = Environment.GetEnvironmentVariable(FINGER_SETTING);
            return !string.IsNullOrEmpty(m_FingerFile);
        }

        public bool CloseDevice()
        {
            m_FingerFile = null;
            return true;
        }

        public bool SetLED(LEDColorEnum color, LEDOnOffEnum isOn)
        {
            return m_FingerFile != null;
        }

        public bool Beep()
        {
            return m_FingerFile != null;
        }

        /// <summary>
        /// Reads the finger file and reports the result through OnCapture before it returns. A closed
        /// reader returns 1 and reports nothing.
        /// </summary>
        public int Capture(ushort Timeout)
        {
            if (m_FingerFile == null)
            {
                return 1;
            }
            m_Capture = File.Exists(m_FingerFile) ? File.ReadAllBytes(m_FingerFile) : null;
            if (m_Capture != null && m_Capture.Length == 0)
            {
                m_Capture = null;
            }
            if (OnCapture != null)
            {
                OnCapture(m_Capture != null ? CaptureStatusEnum.Success : CaptureStatusEnum.Timeout);
            }
            return 0;
        }

        /// <summary>Turns the last capture into a template; fails when there is none.</summary>
        public bool CreateTemplate()
        {
            if (m_Capture == null)
            {
                return false;
            }
            using (SHA256 sha = SHA256.Create())
            {
                m_Captured.Add(Convert.ToBase64String(sha.ComputeHash(m_Capture)));
            }
            m_Capture = null;
            return true;
        }

        /// <summary>Selects the template that most captures gave; fails unless two captures agree.</summary>
        public bool SelectValidTemplate()
        {
            IGrouping<string, string> best = m_Captured.GroupBy(t => t).OrderByDescending(g => g.Count()).FirstOrDefault();
            m_Selected = (best != null && best.Count() >= 2) ? best.Key : null;
            return m_Selected != null;
        }

        public string GetValidStoredTemplate()
        {
            return m_Selected;
        }

        public string GetValidMatchingTemplate()
        {
            return m_Selected;
        }

        public bool AddStoredTemplateForVerify(string _StoredTemplate)
        {
            if (string.IsNullOrEmpty(_StoredTemplate))
            {
                return false;
            }
            m_StoredForVerify.Add(_StoredTemplate);
            return true;
        }

        /// <summary>Whether the selected template matches one of the stored templates.</summary>
        public bool VerifyMatchN()
        {
            return m_Selected != null && m_StoredForVerify.Contains(m_Selected);
        }

        /// <summary>Whether the given template matches one of the stored templates.</summary>
        public bool VerifyMatchMN(string MatchingTemplate, TargetCPUEnum sourceCpuType)
        {
            return m_StoredForVerify.Contains(MatchingTemplate);
        }

        /// <summary>Drops the captures; the stored templates stay.</summary>
        public void Clear()
        {
            m_Capture = null;
            m_Captured.Clear();
            m_Selected = null;
        }
    }
}
