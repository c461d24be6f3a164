// Stand-in for the third-party Ascend controls (Ascend.CornerRadius, Border, BorderColor and
// Ascend.Windows.Forms.GradientPanel, GradientCaption, RenderMode): the members the project calls,
// painting a plain two-colour gradient whatever the render mode.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Ascend
{
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public struct CornerRadius
    {
        public CornerRadius(int all) : this(all, all, all, all) { }
        public CornerRadius(int topLeft, int topRight, int bottomLeft, int bottomRight)
        {
            TopLeft = topLeft; TopRight = topRight; BottomLeft = bottomLeft; BottomRight = bottomRight;
        }
        public int TopLeft { get; set; }
        public int TopRight { get; set; }
        public int BottomLeft { get; set; }
        public int BottomRight { get; set; }
    }

    public class Border
    {
        public Border(int all) { Top = Left = Right = Bottom = all; }
        public int Top { get; set; }
        public int Left { get; set; }
        public int Right { get; set; }
        public int Bottom { get; set; }
    }

    public class BorderColor
    {
        public BorderColor(Color all) { Top = Left = Right = Bottom = all; }
        public Color Top { get; set; }
        public Color Left { get; set; }
        public Color Right { get; set; }
        public Color Bottom { get; set; }
    }
}

namespace Ascend.Windows.Forms
{
    public enum RenderMode { Gradient, GradientNew, Glass, FaceGradient, Granite, Modern, PNG, PNGBlur, SoftCurve, System, SystemAndCustom }

    /// <summary>A panel filled with a gradient from GradientHighColor to GradientLowColor, with rounded corners and a border.</summary>
    public class GradientPanel : Panel
    {
        public GradientPanel()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint, true);
        }

        Color _high = Color.White, _low = Color.Silver;
        int _alpha = 255;
        CornerRadius _corners;
        public Color GradientHighColor { get => _high; set { _high = value; Invalidate(); } }
        public Color GradientLowColor { get => _low; set { _low = value; Invalidate(); } }
        public LinearGradientMode GradientMode { get; set; } = LinearGradientMode.Vertical;
        public RenderMode RenderMode { get; set; }
        /// <summary>0 (transparent) to 255 (opaque).</summary>
        public int Alpha { get => _alpha; set { _alpha = value; Invalidate(); } }
        public bool AntiAlias { get; set; }
        public CornerRadius CornerRadius { get => _corners; set { _corners = value; Invalidate(); } }
        public Border Border { get; set; } = new Border(0);
        public BorderColor BorderColor { get; set; } = new BorderColor(SystemColors.ControlDark);

        protected GraphicsPath Outline(Rectangle r)
        {
            var p = new GraphicsPath();
            var c = CornerRadius;
            void Corner(int radius, int x, int y, float start)
            {
                if (radius > 0) p.AddArc(x, y, radius * 2, radius * 2, start, 90);
                else p.AddLine(x, y, x, y);
            }
            Corner(c.TopLeft, r.Left, r.Top, 180);
            Corner(c.TopRight, r.Right - c.TopRight * 2, r.Top, 270);
            Corner(c.BottomRight, r.Right - c.BottomRight * 2, r.Bottom - c.BottomRight * 2, 0);
            Corner(c.BottomLeft, r.Left, r.Bottom - c.BottomLeft * 2, 90);
            p.CloseFigure();
            return p;
        }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            base.OnPaintBackground(e);
            PaintGradient(e.Graphics, GradientHighColor, GradientLowColor, Alpha, Border?.Top > 0 ? BorderColor?.Top : null);
        }

        /// <summary>Fills the control's outline with the gradient at the given alpha, and draws its border.</summary>
        protected void PaintGradient(Graphics g, Color high, Color low, int alpha, Color? border)
        {
            var r = new Rectangle(0, 0, Width - 1, Height - 1);
            if (r.Width <= 0 || r.Height <= 0) return;
            g.SmoothingMode = AntiAlias ? SmoothingMode.AntiAlias : SmoothingMode.Default;
            alpha = Math.Max(0, Math.Min(255, alpha));
            using (var path = Outline(r))
            using (var brush = new LinearGradientBrush(r, Color.FromArgb(alpha, high), Color.FromArgb(alpha, low), GradientMode))
            {
                g.FillPath(brush, path);
                if (border != null)
                    using (var pen = new Pen(Color.FromArgb(alpha, border.Value))) g.DrawPath(pen, path);
            }
        }
    }

    /// <summary>A gradient caption: the panel's gradient with an image and a text on it.</summary>
    public class GradientCaption : GradientPanel
    {
        Image _image;
        public Image Image { get => _image ?? (ImageList != null && ImageIndex >= 0 && ImageIndex < ImageList.Images.Count ? ImageList.Images[ImageIndex] : ImageKey != null ? ImageList?.Images[ImageKey] : null); set { _image = value; Invalidate(); } }
        public ContentAlignment ImageAlign { get; set; } = ContentAlignment.MiddleLeft;
        public ImageList ImageList { get; set; }
        public int ImageIndex { get; set; } = -1;
        public string ImageKey { get; set; }
        public ContentAlignment TextAlign { get; set; } = ContentAlignment.MiddleLeft;

        public override string Text { get => base.Text; set { base.Text = value; Invalidate(); } }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var image = Image;
            if (image != null)
            {
                int x = ImageAlign.ToString().EndsWith("Left") ? 0 : ImageAlign.ToString().EndsWith("Right") ? Width - image.Width : (Width - image.Width) / 2;
                int y = ImageAlign.ToString().StartsWith("Top") ? 0 : ImageAlign.ToString().StartsWith("Bottom") ? Height - image.Height : (Height - image.Height) / 2;
                e.Graphics.DrawImage(image, x, y, image.Width, image.Height);
            }
            var flags = TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis
                | (TextAlign.ToString().EndsWith("Left") ? TextFormatFlags.Left : TextAlign.ToString().EndsWith("Right") ? TextFormatFlags.Right : TextFormatFlags.HorizontalCenter)
                | (TextAlign.ToString().StartsWith("Top") ? TextFormatFlags.Top : TextAlign.ToString().StartsWith("Bottom") ? TextFormatFlags.Bottom : TextFormatFlags.VerticalCenter);
            var textArea = new Rectangle(image != null && ImageAlign.ToString().EndsWith("Left") ? image.Width + 2 : 2, 0, Width - 4, Height);
            TextRenderer.DrawText(e.Graphics, Text, Font, textArea, ForeColor, flags);
        }
    }
}
