// Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support (VB6 compatibility library):
// the module functions CalviMex calls as VB6.Format, VB6.SendKeys, Support.SendKeys and VB6.FontChange*.
using System.Drawing;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>A VB module, so its members are reached as VB6.Format etc. and, where the namespace is imported, unqualified.</summary>
    [StandardModule]
    public static class Support
    {
        /// <summary>Formats a number or date with a VB pattern such as "0.000" or "00"; same result as Strings.Format.</summary>
        public static string Format(object Expression, string Style = "")
        {
            return Strings.Format(Expression, Style);
        }

        /// <summary>Sends keystrokes ("{F2}", "{ESC}" ...) to the active window; with Wait, returns once they are processed.</summary>
        public static void SendKeys(string Keys, bool Wait = false)
        {
            if (Wait) System.Windows.Forms.SendKeys.SendWait(Keys);
            else System.Windows.Forms.SendKeys.Send(Keys);
        }

        /// <summary>Each FontChange* returns a new font equal to CurrentFont with one attribute changed.</summary>
        public static Font FontChangeName(Font CurrentFont, string Name)
        {
            return new Font(Name, CurrentFont.Size, CurrentFont.Style, CurrentFont.Unit, CurrentFont.GdiCharSet);
        }

        public static Font FontChangeSize(Font CurrentFont, float Size)
        {
            return new Font(CurrentFont.FontFamily, Size, CurrentFont.Style, CurrentFont.Unit, CurrentFont.GdiCharSet);
        }

        public static Font FontChangeBold(Font CurrentFont, bool Bold)
        {
            return WithStyle(CurrentFont, FontStyle.Bold, Bold);
        }

        public static Font FontChangeItalic(Font CurrentFont, bool Italic)
        {
            return WithStyle(CurrentFont, FontStyle.Italic, Italic);
        }

        public static Font FontChangeUnderline(Font CurrentFont, bool Underline)
        {
            return WithStyle(CurrentFont, FontStyle.Underline, Underline);
        }

        private static Font WithStyle(Font font, FontStyle flag, bool on)
        {
            return new Font(font, on ? font.Style | flag : font.Style & ~flag);
        }
    }
}
