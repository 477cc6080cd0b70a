using System.Runtime.CompilerServices;
using System.Windows.Forms;
using System.Data;

namespace astro;

public partial class frmConstellationsView : Form
{
    internal virtual DataSet DataSetConstellations
    {
        // Synchronized locks on this form instance, so reads and writes of the data set from
        // different threads are serialized against each other and against other synchronized
        // instance members.
        [MethodImpl(MethodImplOptions.Synchronized)]
        get
        {
            return _DataSetConstellations;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            _DataSetConstellations = value;
        }
    }

    /// <summary>
    /// Static, so every open window shares this one polar projection instance.
    /// </summary>
    private static readonly polarProjectionConst plr = new polarProjectionConst();

    private static readonly rectangularProjectionConst rct = new rectangularProjectionConst(); // how to calculate the RA and Dec from an XY, depends on whether it is polar or rectangular

    private enum zoomDirection
    {
        zoomin = 0,
        zoomout = 1
    }
}
