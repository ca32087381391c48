// Stand-in for the ActiveX strip chart control (its AxHost wrapper), which can't be had.
// A plain control: it keeps the saved ActiveX state the Designer hands it and draws an empty chart frame.
// 004_RoborunPlus creates two of these but never adds them to a form.
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AxSTRIPLib
{
    public class AxStrip : Control, ISupportInitialize
    {
        public AxStrip()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
            BackColor = Color.Black;
        }

        /// <summary>
        /// The control's saved state, as read from the form's resources. It is only kept.
        /// </summary>
        public AxHost.State OcxState { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (var pen = new Pen(Color.DarkGreen))
                e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1);
        }
    }
}
