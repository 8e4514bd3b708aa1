// Stand-in for the media player ActiveX control (AxMediaPlayer.AxMediaPlayer), a device that
// plays sound: there is none here. Only the members that frmMain uses, and the least UI that lets
// a user move the play position: Play/Pause runs a clock at play speed, the seek bar spans the
// media's length as ffprobe reads it.
namespace AxMediaPlayer
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Globalization;
    using System.Windows.Forms;

    public class AxMediaPlayer : Control, ISupportInitialize
    {
        private readonly Button m_cmdPlay = new Button();
        private readonly TrackBar m_trkSeek = new TrackBar();
        private readonly Timer m_tmrClock = new Timer();
        private readonly Stopwatch m_objClock = new Stopwatch();
        private string m_strFileName;
        private double m_dblDuration, m_dblPosition;
        private bool m_blnClockUpdate;

        public AxMediaPlayer()
        {
            m_cmdPlay.Text = "Play";
            m_cmdPlay.Dock = DockStyle.Left;
            m_cmdPlay.Width = 60;
            m_cmdPlay.Click += delegate { if (m_tmrClock.Enabled) Pause(); else if (m_strFileName != null) Play(); };
            m_trkSeek.Dock = DockStyle.Fill;
            m_trkSeek.TickStyle = TickStyle.None;
            m_trkSeek.Maximum = 0;
            m_trkSeek.ValueChanged += delegate { if (!m_blnClockUpdate) Seek(m_trkSeek.Value / 10.0); };
            m_tmrClock.Interval = 100;
            m_tmrClock.Tick += delegate
            {
                if (CurrentPosition >= m_dblDuration) Pause();
                ShowPosition();
            };
            Controls.Add(m_trkSeek);
            Controls.Add(m_cmdPlay);
        }

        public AxHost.State OcxState { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>The play position in seconds; -1 while no file is open.</summary>
        public double CurrentPosition
        {
            get { return m_strFileName == null ? -1 : Math.Min(m_dblDuration, m_dblPosition + m_objClock.Elapsed.TotalSeconds); }
        }

        public void Open(string bstrFileName)
        {
            ProcessStartInfo objInfo = new ProcessStartInfo("ffprobe", "-v error -show_entries format=duration -of csv=p=0 \"" + bstrFileName + "\"");
            objInfo.UseShellExecute = false;
            objInfo.RedirectStandardOutput = true;
            objInfo.CreateNoWindow = true;
            using (Process objFfprobe = Process.Start(objInfo))
            {
                string strDuration = objFfprobe.StandardOutput.ReadToEnd().Trim();
                objFfprobe.WaitForExit();
                double.TryParse(strDuration, NumberStyles.Float, CultureInfo.InvariantCulture, out m_dblDuration);
            }
            m_strFileName = bstrFileName;
            Stop();
            m_trkSeek.Maximum = (int)(m_dblDuration * 10);
        }

        /// <summary>Halts the clock and goes back to 0.</summary>
        public void Stop()
        {
            Pause();
            Seek(0);
        }

        private void Play()
        {
            m_objClock.Start();
            m_tmrClock.Start();
            m_cmdPlay.Text = "Pause";
        }

        private void Pause()
        {
            m_tmrClock.Stop();
            m_dblPosition = Math.Max(0, CurrentPosition);
            m_objClock.Reset();
            m_cmdPlay.Text = "Play";
        }

        private void Seek(double dblPosition)
        {
            m_dblPosition = dblPosition;
            if (m_objClock.IsRunning) m_objClock.Restart();
            ShowPosition();
        }

        private void ShowPosition()
        {
            m_blnClockUpdate = true;
            m_trkSeek.Value = Math.Min(m_trkSeek.Maximum, (int)(Math.Max(0, CurrentPosition) * 10));
            m_blnClockUpdate = false;
        }
    }
}
