// Stand-in for Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray (VB6 control array of PictureBoxes).
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>Control array: the designer gives each PictureBox its index; Item(index) returns it.</summary>
    public class PictureBoxArray : Component, ISupportInitialize
    {
        private readonly Dictionary<short, PictureBox> boxes = new Dictionary<short, PictureBox>();

        public PictureBoxArray(IContainer Container)
        {
            Container.Add(this);
        }

        public void SetIndex(PictureBox o, short Index)
        {
            boxes[Index] = o;
        }

        public PictureBox this[short Index]
        {
            get { return boxes[Index]; }
        }

        public void BeginInit() { }

        public void EndInit() { }
    }
}
