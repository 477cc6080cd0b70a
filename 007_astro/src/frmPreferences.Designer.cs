using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace astro
{
    public partial class frmPreferences : Form
    {
        [AccessedThroughProperty("Label65")]
        private Label _Label65;

        [AccessedThroughProperty("Label64")]
        private Label _Label64;

        [AccessedThroughProperty("cbNGCExcludeIfDimmerThan")]
        private CheckBox _cbNGCExcludeIfDimmerThan;

        [AccessedThroughProperty("cbNGCExcludeIfSmallerThan")]
        private CheckBox _cbNGCExcludeIfSmallerThan;

        [AccessedThroughProperty("ToolTip1")]
        private ToolTip _ToolTip1;
        internal virtual Label Label65
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label65;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label65 = value;
            }
        }

        internal virtual Label Label64
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label64;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label64 = value;
            }
        }

        internal virtual CheckBox cbNGCExcludeIfDimmerThan
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbNGCExcludeIfDimmerThan;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cbNGCExcludeIfDimmerThan = value;
            }
        }

        internal virtual CheckBox cbNGCExcludeIfSmallerThan
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbNGCExcludeIfSmallerThan;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cbNGCExcludeIfSmallerThan = value;
            }
        }

        internal virtual ToolTip ToolTip1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _ToolTip1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _ToolTip1 = value;
            }
        }
    }
}
