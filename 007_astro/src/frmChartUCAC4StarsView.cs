using System.Windows.Forms;

namespace astro
{
    public partial class frmChartUCAC4StarsView : Form
    {
    }
}
