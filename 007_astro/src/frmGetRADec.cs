using System.Windows.Forms;

namespace astro
{
    public partial class frmGetRADec : Form
    {
    }
}
