// Stand-in for the VideoEdit ActiveX control (AxVIDEOEDITLib.AxVideoEdit), which needs COM and
// the component itself. Only the members that frmMain uses; the cutting is handed on to ffmpeg.
namespace AxVIDEOEDITLib
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Globalization;
    using System.Windows.Forms;

    public class AxVideoEdit : Control, ISupportInitialize
    {
        private string m_strFile;
        private double m_dblStart, m_dblStop;
        private Process m_objPreview;
        private readonly Timer m_tmrPreview = new Timer();

        public AxVideoEdit()
        {
            m_tmrPreview.Interval = 100;
            m_tmrPreview.Tick += delegate
            {
                if (!m_objPreview.HasExited) return;
                Cancel();
                OnComplete();
            };
        }

        public event EventHandler Complete;

        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Clears the added audio.</summary>
        public void Init()
        {
            m_strFile = null;
        }

        public bool AddAudio(string strFile, double iAudioStart, double iAudioStop)
        {
            m_strFile = strFile;
            m_dblStart = iAudioStart;
            m_dblStop = iAudioStop;
            return true;
        }

        /// <summary>Writes the added stretch as a PCM WAV, then raises Complete; throws with ffmpeg's message when the cut fails.</summary>
        public bool Save2Wave(string strOutputFile, short iChannels, short iSamplesPerSec, short iBitsPerSample)
        {
            string strCodec = iBitsPerSample == 8 ? "pcm_u8" : "pcm_s16le";
            Process objFfmpeg = StartFfmpeg(string.Format(CultureInfo.InvariantCulture,
                "-ac {0} -ar {1} -acodec {2} -y \"{3}\"", iChannels, iSamplesPerSec, strCodec, strOutputFile), false);
            string strError = objFfmpeg.StandardError.ReadToEnd();
            objFfmpeg.WaitForExit();
            if (objFfmpeg.ExitCode != 0)
                throw new Exception(strError.Trim());
            OnComplete();
            return true;
        }

        /// <summary>No sound device here: decodes the selection at play speed and raises Complete on the form's thread when it ends.</summary>
        public bool Preview()
        {
            Cancel();
            m_objPreview = StartFfmpeg("-f null -", true);
            m_tmrPreview.Start();
            return true;
        }

        /// <summary>Ends a running preview without Complete.</summary>
        public void Cancel()
        {
            m_tmrPreview.Stop();
            if (m_objPreview != null && !m_objPreview.HasExited)
                m_objPreview.Kill();
            m_objPreview = null;
        }

        private Process StartFfmpeg(string strOutput, bool blnPlaySpeed)
        {
            ProcessStartInfo objInfo = new ProcessStartInfo("ffmpeg", string.Format(CultureInfo.InvariantCulture,
                "-v error -nostdin {0}-ss {1} -t {2} -i \"{3}\" -vn {4}",
                blnPlaySpeed ? "-re " : "", m_dblStart, m_dblStop - m_dblStart, m_strFile, strOutput));
            objInfo.UseShellExecute = false;
            objInfo.RedirectStandardError = !blnPlaySpeed;
            objInfo.CreateNoWindow = true;
            return Process.Start(objInfo);
        }

        private void OnComplete()
        {
            if (Complete != null) Complete(this, EventArgs.Empty);
        }
    }
}
