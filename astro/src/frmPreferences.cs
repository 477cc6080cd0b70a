/*
 * Exposes the preferences form's controls through properties that read or replace a backing field
 * while holding the runtime lock on the form instance. Where the form reacts to a control's event,
 * the setter moves the handler from the old control to the new one, so the event wiring follows
 * whichever control the property holds. Thirteen numeric size inputs all feed one ValueChanged
 * handler, nudGalaxySize_ValueChanged. The Milky Way colour buttons, the draw-style radio buttons,
 * the outer-region checkbox, the meteor radiant picture, Label54 and Button1 each get a handler of
 * their own. The other labels, tabs, picture boxes, radio buttons and checkboxes are only stored
 * and returned, so assigning them attaches nothing.
 */
using astro;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;

namespace astro
{
	public partial class frmPreferences : System.Windows.Forms.Form
    {
            /// <summary>
            /// Tab page reference for the star settings; the setter only stores the value, with no
            /// events attached.
            /// </summary>
            internal virtual TabPage TabStars
        {
            // Synchronized on an instance accessor makes the runtime lock the form object itself
            // for the call, so every accessor in this class contends for that one lock; the lock
            // is released on return and does not guard later use of the returned control.
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabStars;
            }
            // The lock also covers the setters, so two threads replacing controls at once are
            // serialized, though a WinForms control is still normally touched only from its UI
            // thread.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabStars = value;
            }
        }
            internal virtual Label label1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _label1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _label1 = value;
            }
        }
            /// <summary>
            /// Picture box with no events wired here, so clicks on it reach no handler through this
            /// property.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picSpectralColour
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picSpectralColour;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picSpectralColour = value;
            }
        }
            /// <summary>
            /// No CheckedChanged handler is attached in this setter, so toggling the box runs no
            /// code set up by this property; its state must be read from Checked directly.
            /// </summary>
            internal virtual CheckBox chkUseSpectralColour
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkUseSpectralColour;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkUseSpectralColour = value;
            }
        }
            internal virtual Label Label13
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label13;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label13 = value;
            }
        }
            internal virtual Label Label12
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label12;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label12 = value;
            }
        }
            /// <summary>
            /// Picture box for variable stars brighter than the mag-5 split; paired with
            /// nudSizeVarStarBrighterMag5 below, but neither setter refers to the other.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picVarStarBrighterMag5
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picVarStarBrighterMag5;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picVarStarBrighterMag5 = value;
            }
        }
            /// <summary>
            /// Companion picture box for the dimmer variable stars; stored without events, like its
            /// brighter counterpart.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picVarStarDimmerMag5
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picVarStarDimmerMag5;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picVarStarDimmerMag5 = value;
            }
        }
            internal virtual Label Label9
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label9;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label9 = value;
            }
        }
            internal virtual Label Label8
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label8;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label8 = value;
            }
        }
            /// <summary>
            /// Stars preview picture box; stored only, with no paint or click handlers attached by
            /// this property.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picStars
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picStars;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picStars = value;
            }
        }
            internal virtual Label Label41
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label41;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label41 = value;
            }
        }
            /// <summary>
            /// First of thirteen NumericUpDown properties that share nudGalaxySize_ValueChanged, so
            /// a value change in any of them runs that one method, which gets the changed control
            /// as its sender argument.
            /// </summary>
            internal virtual NumericUpDown nudNebulaeSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudNebulaeSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // The handler must come off the old control before the field is overwritten; once
                // the field holds the new value, the old control can no longer be reached here and
                // would keep calling the handler after it was replaced.
                if (_nudNebulaeSize != null)
                {
                    _nudNebulaeSize.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                // Example: assigning control A and then control B leaves A with no subscription
                // and B with one; assigning A twice still leaves A with exactly one, because the
                // -= removes the earlier subscription before the += adds it back.
                _nudNebulaeSize = value;
                // Assigning null detaches from the old control, stores null, and skips this block,
                // so the property then holds nothing and nothing is subscribed.
                if (_nudNebulaeSize != null)
                {
                    // NumericUpDown raises ValueChanged when Value is set from code as well as by
                    // the user, so loading saved sizes into this control also runs the shared
                    // handler.
                    _nudNebulaeSize.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Same detach-then-attach wiring to the shared size handler as nudNebulaeSize.
            /// </summary>
            internal virtual NumericUpDown nudPlanetaryNebSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudPlanetaryNebSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudPlanetaryNebSize != null)
                {
                    _nudPlanetaryNebSize.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudPlanetaryNebSize = value;
                if (_nudPlanetaryNebSize != null)
                {
                    _nudPlanetaryNebSize.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Capitalised differently from its neighbours but wired the same way, to the shared
            /// size handler.
            /// </summary>
            internal virtual NumericUpDown NudQuasarSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _NudQuasarSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_NudQuasarSize != null)
                {
                    _NudQuasarSize.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _NudQuasarSize = value;
                if (_NudQuasarSize != null)
                {
                    _NudQuasarSize.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Open cluster size input; joins the shared ValueChanged handler on assignment.
            /// </summary>
            internal virtual NumericUpDown nudOpenClusterSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudOpenClusterSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudOpenClusterSize != null)
                {
                    _nudOpenClusterSize.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudOpenClusterSize = value;
                if (_nudOpenClusterSize != null)
                {
                    _nudOpenClusterSize.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Globular cluster size input; joins the shared ValueChanged handler on assignment.
            /// </summary>
            internal virtual NumericUpDown nudGlobClusterSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudGlobClusterSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudGlobClusterSize != null)
                {
                    _nudGlobClusterSize.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudGlobClusterSize = value;
                if (_nudGlobClusterSize != null)
                {
                    _nudGlobClusterSize.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// The shared handler bears this control's name, but this property wires it in exactly
            /// the same way as the twelve others, with no special treatment.
            /// </summary>
            internal virtual NumericUpDown nudGalaxySize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudGalaxySize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudGalaxySize != null)
                {
                    _nudGalaxySize.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudGalaxySize = value;
                if (_nudGalaxySize != null)
                {
                    // Subscribing only when the new value is non-null keeps a null assignment from
                    // throwing on the += step.
                    _nudGalaxySize.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            internal virtual Label Label48
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label48;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label48 = value;
            }
        }
            internal virtual Label Label47
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label47;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label47 = value;
            }
        }
            internal virtual Label Label46
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label46;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label46 = value;
            }
        }
            /// <summary>
            /// Size input for the NGC objects not covered by the other categories; shares the size
            /// handler.
            /// </summary>
            internal virtual NumericUpDown nudNGCSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudNGCSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudNGCSize != null)
                {
                    _nudNGCSize.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudNGCSize = value;
                if (_nudNGCSize != null)
                {
                    _nudNGCSize.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Comet size input; shares the size handler, so it cannot be told apart from the
            /// others except through the sender.
            /// </summary>
            internal virtual NumericUpDown nudCometSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudCometSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudCometSize != null)
                {
                    _nudCometSize.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudCometSize = value;
                if (_nudCometSize != null)
                {
                    _nudCometSize.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Meteor radiant size input; wired like the other size controls, separately from the
            /// Click wiring on picDSOMeteorShowerRadiant below.
            /// </summary>
            internal virtual NumericUpDown nudMeteorRadiantSize
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudMeteorRadiantSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudMeteorRadiantSize != null)
                {
                    _nudMeteorRadiantSize.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudMeteorRadiantSize = value;
                if (_nudMeteorRadiantSize != null)
                {
                    _nudMeteorRadiantSize.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }

            /// <summary>
            /// Among the picture boxes here, the only one given a Click handler; the rest are
            /// stored without events.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picDSOMeteorShowerRadiant
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picDSOMeteorShowerRadiant;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Same detach-then-attach order as the size inputs, applied to Click: without the
                // -= a replaced picture box would still raise picDSOMeteorShowerRadiant_Click.
                if (_picDSOMeteorShowerRadiant != null)
                {
                    _picDSOMeteorShowerRadiant.Click -= picDSOMeteorShowerRadiant_Click;
                }
                _picDSOMeteorShowerRadiant = value;
                if (_picDSOMeteorShowerRadiant != null)
                {
                    _picDSOMeteorShowerRadiant.Click += picDSOMeteorShowerRadiant_Click;
                }
            }
        }
            /// <summary>
            /// Picture box for other NGC objects; stored only.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picDSONGCOther
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picDSONGCOther;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picDSONGCOther = value;
            }
        }
            /// <summary>
            /// Comet picture box; stored only, with no Click wiring unlike the meteor radiant box.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picDSOComet
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picDSOComet;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picDSOComet = value;
            }
        }
            /// <summary>
            /// Quasar picture box; stored only.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picDSOQuasar
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picDSOQuasar;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picDSOQuasar = value;
            }
        }
            /// <summary>
            /// Picture box stored without events; nothing in this property draws on it or responds
            /// to it.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picBigTest
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picBigTest;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picBigTest = value;
            }
        }
            /// <summary>
            /// Button whose Click runs Button1_Click; the handler follows the button through
            /// reassignment the same way as the other wired controls.
            /// </summary>
            internal virtual Button Button1
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Button1;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_Button1 != null)
                {
                    _Button1.Click -= Button1_Click;
                }
                _Button1 = value;
                if (_Button1 != null)
                {
                    _Button1.Click += Button1_Click;
                }
            }
        }
            /// <summary>
            /// Group box reference; stored only.
            /// </summary>
            internal virtual GroupBox gbShowNGCICBoth
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _gbShowNGCICBoth;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _gbShowNGCICBoth = value;
            }
        }
            /// <summary>
            /// The three NGC/IC filter radio buttons have no CheckedChanged wiring here, so the
            /// chosen filter has to be read from their Checked values rather than tracked by
            /// events.
            /// </summary>
            internal virtual RadioButton rgNGCFilterShownNGCandIC
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rgNGCFilterShownNGCandIC;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rgNGCFilterShownNGCandIC = value;
            }
        }
            /// <summary>
            /// Stored only; see the note on rgNGCFilterShownNGCandIC.
            /// </summary>
            internal virtual RadioButton rgNGCFilterShownICOnly
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rgNGCFilterShownICOnly;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rgNGCFilterShownICOnly = value;
            }
        }
            /// <summary>
            /// Stored only; see the note on rgNGCFilterShownNGCandIC.
            /// </summary>
            internal virtual RadioButton rgNGCFilterShownNGCOnly
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rgNGCFilterShownNGCOnly;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _rgNGCFilterShownNGCOnly = value;
            }
        }
            /// <summary>
            /// Checkbox for the startup window state; stored without events, so a change takes
            /// effect only where Checked is read.
            /// </summary>
            internal virtual CheckBox chkMDIMaximisedAtStartup
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkMDIMaximisedAtStartup;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkMDIMaximisedAtStartup = value;
            }
        }
            /// <summary>
            /// Double-star size for the dimmer side of the mag-3 split; joins the shared size
            /// handler, so it fires the same method as the deep-sky size inputs.
            /// </summary>
            internal virtual NumericUpDown nudSizeDblStarDimmerMag3
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudSizeDblStarDimmerMag3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudSizeDblStarDimmerMag3 != null)
                {
                    _nudSizeDblStarDimmerMag3.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudSizeDblStarDimmerMag3 = value;
                if (_nudSizeDblStarDimmerMag3 != null)
                {
                    _nudSizeDblStarDimmerMag3.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Brighter double-star size input; shares the size handler.
            /// </summary>
            internal virtual NumericUpDown nudSizeDblStarBrighterMag3
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudSizeDblStarBrighterMag3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudSizeDblStarBrighterMag3 != null)
                {
                    _nudSizeDblStarBrighterMag3.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudSizeDblStarBrighterMag3 = value;
                if (_nudSizeDblStarBrighterMag3 != null)
                {
                    _nudSizeDblStarBrighterMag3.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Dimmer variable-star size input; shares the size handler.
            /// </summary>
            internal virtual NumericUpDown nudSizeVarStarDimmerMag5
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudSizeVarStarDimmerMag5;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudSizeVarStarDimmerMag5 != null)
                {
                    _nudSizeVarStarDimmerMag5.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudSizeVarStarDimmerMag5 = value;
                if (_nudSizeVarStarDimmerMag5 != null)
                {
                    _nudSizeVarStarDimmerMag5.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Brighter variable-star size input and the last of the thirteen controls that share
            /// nudGalaxySize_ValueChanged.
            /// </summary>
            internal virtual NumericUpDown nudSizeVarStarBrighterMag5
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _nudSizeVarStarBrighterMag5;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_nudSizeVarStarBrighterMag5 != null)
                {
                    _nudSizeVarStarBrighterMag5.ValueChanged -= nudGalaxySize_ValueChanged;
                }
                _nudSizeVarStarBrighterMag5 = value;
                if (_nudSizeVarStarBrighterMag5 != null)
                {
                    _nudSizeVarStarBrighterMag5.ValueChanged += nudGalaxySize_ValueChanged;
                }
            }
        }
            /// <summary>
            /// Double-star picture boxes, dimmer and brighter, stored without events.
            /// </summary>
            internal virtual System.Windows.Forms.PictureBox picDblStarDimmerMag3
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picDblStarDimmerMag3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picDblStarDimmerMag3 = value;
            }
        }
            internal virtual System.Windows.Forms.PictureBox picDblStarBrighterMag3
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _picDblStarBrighterMag3;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _picDblStarBrighterMag3 = value;
            }
        }
            /// <summary>
            /// Tab page reference; stored only.
            /// </summary>
            internal virtual TabPage TabNGCBestFilter
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _TabNGCBestFilter;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _TabNGCBestFilter = value;
            }
        }
            internal virtual Label Label51
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label51;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label51 = value;
            }
        }
            /// <summary>
            /// The Caldwell and Messier display checkboxes have no CheckedChanged wiring in this
            /// class, so their state is read from Checked.
            /// </summary>
            internal virtual CheckBox chkNGCBestDisplayCaldwell
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkNGCBestDisplayCaldwell;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkNGCBestDisplayCaldwell = value;
            }
        }
            internal virtual CheckBox chkNGCBestDisplayMessier
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _chkNGCBestDisplayMessier;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkNGCBestDisplayMessier = value;
            }
        }
            /// <summary>
            /// Button that runs cmdMilkyWayOuterColour_Click; the inner and outer colour buttons
            /// each have their own Click handler rather than a shared one.
            /// </summary>
            internal virtual Button cmdMilkyWayOuterColour
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cmdMilkyWayOuterColour;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_cmdMilkyWayOuterColour != null)
                {
                    _cmdMilkyWayOuterColour.Click -= cmdMilkyWayOuterColour_Click;
                }
                _cmdMilkyWayOuterColour = value;
                if (_cmdMilkyWayOuterColour != null)
                {
                    _cmdMilkyWayOuterColour.Click += cmdMilkyWayOuterColour_Click;
                }
            }
        }
            /// <summary>
            /// Inner colour button; same detach-then-attach wiring as the outer one, with a
            /// separate handler.
            /// </summary>
            internal virtual Button cmdMilkyWayInnerColour
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cmdMilkyWayInnerColour;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_cmdMilkyWayInnerColour != null)
                {
                    _cmdMilkyWayInnerColour.Click -= cmdMilkyWayInnerColour_Click;
                }
                _cmdMilkyWayInnerColour = value;
                if (_cmdMilkyWayInnerColour != null)
                {
                    _cmdMilkyWayInnerColour.Click += cmdMilkyWayInnerColour_Click;
                }
            }
        }
            /// <summary>
            /// CheckedChanged fires whenever Checked changes in either direction, so this handler
            /// runs when this button is cleared as well as when it is set, including changes made
            /// from code.
            /// </summary>
            internal virtual RadioButton rbMilkyWayDrawAsArea
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rbMilkyWayDrawAsArea;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_rbMilkyWayDrawAsArea != null)
                {
                    _rbMilkyWayDrawAsArea.CheckedChanged -= rbMilkyWayDrawAsArea_CheckedChanged;
                }
                _rbMilkyWayDrawAsArea = value;
                if (_rbMilkyWayDrawAsArea != null)
                {
                    _rbMilkyWayDrawAsArea.CheckedChanged += rbMilkyWayDrawAsArea_CheckedChanged;
                }
            }
        }
            /// <summary>
            /// Line-style counterpart with its own handler; when the selection moves between the
            /// two Milky Way buttons, each of their handlers can run for the same user action.
            /// </summary>
            internal virtual RadioButton rbMilkyWayDrawAsLine
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _rbMilkyWayDrawAsLine;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_rbMilkyWayDrawAsLine != null)
                {
                    _rbMilkyWayDrawAsLine.CheckedChanged -= rbMilkyWayDrawAsLine_CheckedChanged;
                }
                _rbMilkyWayDrawAsLine = value;
                if (_rbMilkyWayDrawAsLine != null)
                {
                    _rbMilkyWayDrawAsLine.CheckedChanged += rbMilkyWayDrawAsLine_CheckedChanged;
                }
            }
        }
            /// <summary>
            /// A Label wired for Click: the setter attaches Label54_Click, so clicking the label
            /// text runs code, unlike the other labels here.
            /// </summary>
            internal virtual Label Label54
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _Label54;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                if (_Label54 != null)
                {
                    _Label54.Click -= Label54_Click;
                }
                _Label54 = value;
                if (_Label54 != null)
                {
                    _Label54.Click += Label54_Click;
                }
            }
        }
            /// <summary>
            /// Checkbox whose CheckedChanged runs cbDrawMilkyWayOuterRegion_CheckedChanged on every
            /// toggle, whether by the user or by setting Checked in code.
            /// </summary>
            internal virtual CheckBox cbDrawMilkyWayOuterRegion
        {
            [MethodImpl(MethodImplOptions.Synchronized)]
            get
            {
                return _cbDrawMilkyWayOuterRegion;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Detaching first keeps a replaced checkbox from still raising the handler, and
                // reassigning the same checkbox leaves a single subscription rather than two.
                if (_cbDrawMilkyWayOuterRegion != null)
                {
                    _cbDrawMilkyWayOuterRegion.CheckedChanged -= cbDrawMilkyWayOuterRegion_CheckedChanged;
                }
                _cbDrawMilkyWayOuterRegion = value;
                if (_cbDrawMilkyWayOuterRegion != null)
                {
                    _cbDrawMilkyWayOuterRegion.CheckedChanged += cbDrawMilkyWayOuterRegion_CheckedChanged;
                }
            }
        }
    }
}
