// Stand-in for the third-party MRG LoadingCircle control: the members the project calls, a circle
// of spokes whose highlight turns while Active.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace MRG.Controls.UI
{
    public class LoadingCircle : Control
    {
        public enum StylePresets { MacOSX, Firefox, IE7, Custom }

        readonly Timer _timer = new Timer();
        int _position;
        StylePresets _preset = StylePresets.Custom;

        public LoadingCircle()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint, true);
            _timer.Interval = 80;
            _timer.Tick += (s, e) => { _position = (_position + 1) % Math.Max(1, NumberSpoke); Invalidate(); };
        }

        public Color Color { get; set; } = Color.DarkGray;
        public int InnerCircleRadius { get; set; } = 8;
        public int OuterCircleRadius { get; set; } = 10;
        public int NumberSpoke { get; set; } = 10;
        public int SpokeThickness { get; set; } = 4;
        /// <summary>Milliseconds a step.</summary>
        public int RotationSpeed { get => _timer.Interval; set => _timer.Interval = Math.Max(1, value); }
        public bool Active { get => _timer.Enabled; set { _timer.Enabled = value; Invalidate(); } }

        public StylePresets StylePreset
        {
            get => _preset;
            set
            {
                _preset = value;
                switch (value)
                {
                    case StylePresets.MacOSX: NumberSpoke = 12; SpokeThickness = 2; InnerCircleRadius = 5; OuterCircleRadius = 11; RotationSpeed = 80; break;
                    case StylePresets.Firefox: NumberSpoke = 9; SpokeThickness = 4; InnerCircleRadius = 6; OuterCircleRadius = 7; RotationSpeed = 80; break;
                    case StylePresets.IE7: NumberSpoke = 24; SpokeThickness = 4; InnerCircleRadius = 25; OuterCircleRadius = 26; RotationSpeed = 100; break;
                }
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            var centre = new PointF(Width / 2f, Height / 2f);
            for (int i = 0; i < NumberSpoke; i++)
            {
                double angle = 2 * Math.PI * i / NumberSpoke;
                int age = (_position - i + NumberSpoke) % NumberSpoke;
                int alpha = Active ? 255 - age * 200 / Math.Max(1, NumberSpoke) : 60;
                using (var pen = new Pen(Color.FromArgb(Math.Max(0, alpha), Color), SpokeThickness) { StartCap = LineCap.Round, EndCap = LineCap.Round })
                    e.Graphics.DrawLine(pen,
                        centre.X + (float)(InnerCircleRadius * Math.Cos(angle)), centre.Y + (float)(InnerCircleRadius * Math.Sin(angle)),
                        centre.X + (float)(OuterCircleRadius * Math.Cos(angle)), centre.Y + (float)(OuterCircleRadius * Math.Sin(angle)));
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _timer.Dispose();
            base.Dispose(disposing);
        }
    }
}
