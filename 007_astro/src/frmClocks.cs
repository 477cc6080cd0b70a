using System.Windows.Forms;

namespace astro
{
    public partial class frmClocks : Form
    {
    }
}
