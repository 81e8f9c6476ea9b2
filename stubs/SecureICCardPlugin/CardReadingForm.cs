// Stand-in for the AU-201 card reader's reading dialog (SecureICCardPlugin2.dll): no reader can be had here. The
// callers (066's CICCardPlugin, 162's CAuthDevicePlugin_AU201) hand it their parameters in Tag (a Hashtable) and
// read the result back from it: CardID (the card's ID, bytes), DetectCardType (the kind read), StatusString and
// StatusCode (0 read, 902 no card read).
// The card on the reader is the file that the environment variable PSA_CARDREADER_CARD names: its kind and its ID
// in hexadecimal, e.g. "Felica 0123456789ABCDEF" (kinds as the reader names them: Felica, TypeA for MIFARE). A card
// of a kind the caller asked for (CardType, or TypeA with WithTypeA) is read; without one the dialog waits for the
// caller's TimeOut (seconds) and ends as cancelled, as it does with its Cancel button.
namespace DRADEVIO.bt.psda.Library.SecureICCardPlugin
{
    using System;
    using System.Collections;
    using System.Globalization;
    using System.IO;
    using System.Windows.Forms;

    public class CardReadingForm : Form
    {
        private readonly Timer m_Poll = new Timer { Interval = 100 };
        private DateTime m_Deadline;

        public CardReadingForm()
        {
            Text = "Card reader";
            ClientSize = new System.Drawing.Size(320, 90);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            Controls.Add(new Label { Text = "Hold the card over the reader.", Left = 12, Top = 15, Width = 296 });
            var cancel = new Button { Name = "btnCancel", Text = "Cancel", Left = 223, Top = 52, Width = 85, DialogResult = DialogResult.Cancel };
            cancel.Click += (s, e) => Finish("UserCancel", DialogResult.Cancel);
            Controls.Add(cancel);
            CancelButton = cancel;
            m_Poll.Tick += (s, e) => Read();
        }

        private Hashtable Parameters
        {
            get { return Tag as Hashtable ?? new Hashtable(); }
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            object timeOut = Parameters["TimeOut"];
            m_Deadline = DateTime.Now.AddSeconds(timeOut == null ? 5 : Convert.ToInt32(timeOut));
            m_Poll.Start();
            Read();
        }

        private void Read()
        {
            string kind;
            byte[] id;
            if (TryCard(out kind, out id))
            {
                Hashtable result = Parameters;
                result["CardID"] = id;
                result["DetectCardType"] = kind;
                Tag = result;
                Finish("Success", DialogResult.OK);
            }
            else if (DateTime.Now >= m_Deadline)
            {
                Finish("CardDetectError", DialogResult.Cancel);
            }
        }

        /// <summary>The card on the reader, when it is of a kind the caller asked for.</summary>
        private bool TryCard(out string kind, out byte[] id)
        {
            kind = null;
            id = null;
            string file = Environment.GetEnvironmentVariable("PSA_CARDREADER_CARD");
            if (string.IsNullOrEmpty(file) || !File.Exists(file)) return false;
            string[] card = File.ReadAllText(file).Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
            if (card.Length != 2 || card[1].Length % 2 != 0) return false;
            Hashtable asked = Parameters;
            bool wanted = string.Equals(card[0], Convert.ToString(asked["CardType"]), StringComparison.OrdinalIgnoreCase)
                || (string.Equals(card[0], "TypeA", StringComparison.OrdinalIgnoreCase) && Convert.ToBoolean(asked["WithTypeA"]));
            if (!wanted) return false;
            id = new byte[card[1].Length / 2];
            for (int i = 0; i < id.Length; i++)
            {
                if (!byte.TryParse(card[1].Substring(i * 2, 2), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out id[i])) return false;
            }
            kind = card[0];
            return true;
        }

        private void Finish(string status, DialogResult result)
        {
            m_Poll.Stop();
            Hashtable parameters = Parameters;
            parameters["StatusString"] = status;
            parameters["StatusCode"] = result == DialogResult.OK ? 0 : 902;
            Tag = parameters;
            DialogResult = result;
        }
    }
}
