// Stand-in for gLabel (a glowing label control, not served): a plain Windows Forms Label.
namespace gLabel
{
    public class gLabel : System.Windows.Forms.Label { }
}
