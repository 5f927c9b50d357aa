// Stand-in for the Visual Basic PowerPacks shapes, which no package registry serves: a
// ShapeContainer control that draws the LineShapes it holds, in its ForeColor.
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    public abstract class Shape
    {
        public string Name { get; set; }
        public AnchorStyles Anchor { get; set; } = AnchorStyles.Top | AnchorStyles.Left;
        internal abstract void Draw(Graphics graphics, Pen pen);
    }

    public class LineShape : Shape
    {
        public int X1 { get; set; }
        public int Y1 { get; set; }
        public int X2 { get; set; }
        public int Y2 { get; set; }
        internal override void Draw(Graphics graphics, Pen pen) { graphics.DrawLine(pen, X1, Y1, X2, Y2); }
    }

    public class ShapeCollection : List<Shape>
    {
        private readonly Control owner;
        internal ShapeCollection(Control owner) { this.owner = owner; }
        public new void AddRange(IEnumerable<Shape> shapes) { base.AddRange(shapes); owner.Invalidate(); }
    }

    public class ShapeContainer : UserControl
    {
        public ShapeContainer()
        {
            Shapes = new ShapeCollection(this);
            SetStyle(ControlStyles.ResizeRedraw, true);
        }

        public ShapeCollection Shapes { get; }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            // Every shape here is drawn with the container's ForeColor; in PowerPacks each shape
            // draws with its own BorderColor.
            using (var pen = new Pen(ForeColor))
                foreach (var shape in Shapes)
                    shape.Draw(e.Graphics, pen);
        }
    }
}
