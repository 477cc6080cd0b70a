using System.Windows.Forms;

namespace astro
{
    public partial class frmAbout : Form
    {
    }
}
