/*
 * Exposes the preferences form's controls as properties, each reading and writing its own private
 * field, so the rest of the form reaches its controls through these accessors. Properties that
 * carry an event handler move the subscription in the setter: they unsubscribe the handler from
 * the control currently held, store the new control, then subscribe the handler to it. Reassigning
 * such a property, even to null, therefore never leaves the handler attached to a control the form
 * no longer holds. Properties without a handler just store the value. Every accessor is marked
 * Synchronized, so on one form instance gets and sets take a lock on that instance and run one at
 * a time.
 */
using ObneFen;
using EvroRio;
using System.Runtime.CompilerServices;
using System.Windows.Forms;


namespace astro
{
	public partial class frmPreferences : Form
	{



		/// <summary>
		/// Routes the checkbox's CheckedChanged event to cbDrawMilkyWayInnerRegion_CheckedChanged;
		/// the handler follows whichever CheckBox is currently assigned here.
		/// </summary>
		internal virtual CheckBox cbDrawMilkyWayInnerRegion
		{
			// Synchronized on an instance member locks the form object for the duration of this
			// one call only; a get followed by a use of the returned control is not covered by a
			// single lock.
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _cbDrawMilkyWayInnerRegion;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// On the first assignment the field is still null, so there is nothing to detach
				// and the removal is skipped.
				if (_cbDrawMilkyWayInnerRegion != null)
				{
					// Detaching must come before the field is overwritten: once the old reference
					// is replaced it can no longer be reached here, and its CheckedChanged would
					// keep calling the handler.
					_cbDrawMilkyWayInnerRegion.CheckedChanged -= cbDrawMilkyWayInnerRegion_CheckedChanged;
				}

				_cbDrawMilkyWayInnerRegion = value;
				// A null value clears the property and leaves no subscription at all, so the
				// handler is not called again until a control is assigned.
				if (_cbDrawMilkyWayInnerRegion != null)
				{
					_cbDrawMilkyWayInnerRegion.CheckedChanged += cbDrawMilkyWayInnerRegion_CheckedChanged;
				}
			}
		}

		/// <summary>
		/// Same detach, store, attach sequence as above, wiring the button's Click to
		/// btnSelectLatLongByCity_Click.
		/// </summary>
		internal virtual Button btnSelectLatLongByCity
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _btnSelectLatLongByCity;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_btnSelectLatLongByCity != null)
				{
					_btnSelectLatLongByCity.Click -= btnSelectLatLongByCity_Click;
				}

				// If the same button is assigned twice, the handler is removed and then added
				// again, so it stays subscribed once rather than twice.
				_btnSelectLatLongByCity = value;
				if (_btnSelectLatLongByCity != null)
				{
					_btnSelectLatLongByCity.Click += btnSelectLatLongByCity_Click;
				}
			}
		}







		/// <summary>
		/// Tab page holder with no event wiring; the setter only stores the reference.
		/// </summary>
		internal virtual TabPage TabStarCharts
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _TabStarCharts;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabStarCharts = value;
			}
		}

		/// <summary>
		/// This checkbox has no handler wired through its accessor, so toggling it raises nothing
		/// via this property.
		/// </summary>
		internal virtual CheckBox chkAutoIncreaseGridOnHighZoom
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _chkAutoIncreaseGridOnHighZoom;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_chkAutoIncreaseGridOnHighZoom = value;
			}
		}

		internal virtual Label Label32
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label32;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label32 = value;
			}
		}

		internal virtual Label Label30
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label30;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label30 = value;
			}
		}

		internal virtual Label Label56
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label56;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label56 = value;
			}
		}

		/// <summary>
		/// Plain holder for the minute increment spinner; no ValueChanged subscription is made
		/// here.
		/// </summary>
		internal virtual NumericUpDown nudStarChartMinuteIncrement
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _nudStarChartMinuteIncrement;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_nudStarChartMinuteIncrement = value;
			}
		}

		/// <summary>
		/// Plain holder; no ValueChanged handler is attached through this setter.
		/// </summary>
		internal virtual NumericUpDown nudStarChartsRefreshSecs
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _nudStarChartsRefreshSecs;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_nudStarChartsRefreshSecs = value;
			}
		}

		internal virtual Label Label55
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label55;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label55 = value;
			}
		}

		internal virtual Label lblASCOMSlew3
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _lblASCOMSlew3;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblASCOMSlew3 = value;
			}
		}

		/// <summary>
		/// Plain holder for this warning checkbox, unlike chkASCOMAltWarning below, which has a
		/// CheckedChanged handler.
		/// </summary>
		internal virtual CheckBox chkASCOMChartDtmComparisonWarning
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _chkASCOMChartDtmComparisonWarning;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_chkASCOMChartDtmComparisonWarning = value;
			}
		}

		internal virtual GroupBox GroupBox3
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _GroupBox3;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_GroupBox3 = value;
			}
		}

		/// <summary>
		/// Routes CheckedChanged to chkASCOMAltWarning_CheckedChanged using the detach, store,
		/// attach pattern.
		/// </summary>
		internal virtual CheckBox chkASCOMAltWarning
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _chkASCOMAltWarning;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{

				if (_chkASCOMAltWarning != null)
				{
					_chkASCOMAltWarning.CheckedChanged -= chkASCOMAltWarning_CheckedChanged;
				}

				// The new control is stored between the two null checks, so the second check tests
				// the incoming value, not the old one.
				_chkASCOMAltWarning = value;
				if (_chkASCOMAltWarning != null)
				{
					_chkASCOMAltWarning.CheckedChanged += chkASCOMAltWarning_CheckedChanged;
				}
			}
		}

		internal virtual Label lblASCOMSlew1
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _lblASCOMSlew1;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblASCOMSlew1 = value;
			}
		}

		/// <summary>
		/// Plain holder; no event wiring is done for this checkbox.
		/// </summary>
		internal virtual CheckBox chkASCOMSystemDtmComparisonWarning
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _chkASCOMSystemDtmComparisonWarning;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_chkASCOMSystemDtmComparisonWarning = value;
			}
		}





		/// <summary>
		/// Picture box holder with no handler wiring; the setter only stores the reference.
		/// </summary>
		internal virtual PictureBox picStarChartDSOSizeCircle
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _picStarChartDSOSizeCircle;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_picStarChartDSOSizeCircle = value;
			}
		}







		/// <summary>
		/// Plain holder for the G2 star picture box.
		/// </summary>
		internal virtual PictureBox picG2Star
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _picG2Star;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_picG2Star = value;
			}
		}

		internal virtual Label Label27
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label27;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label27 = value;
			}
		}

		/// <summary>
		/// Routes the button's Click to btnG2VFilter_Click, detaching it from any button previously
		/// held.
		/// </summary>
		internal virtual Button btnG2VFilter
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _btnG2VFilter;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_btnG2VFilter != null)
				{
					_btnG2VFilter.Click -= btnG2VFilter_Click;
				}

				_btnG2VFilter = value;
				if (_btnG2VFilter != null)
				{
					_btnG2VFilter.Click += btnG2VFilter_Click;
				}
			}
		}

		/// <summary>
		/// ValueChanged goes to nudGalaxySize_ValueChanged, the same handler NudPlanetSize uses, so
		/// one handler receives value changes from both spinners and any change to it affects both.
		/// </summary>
		internal virtual NumericUpDown nudG2StarSize
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _nudG2StarSize;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_nudG2StarSize != null)
				{
					// The handler is removed from the outgoing spinner only. The instance held by
					// NudPlanetSize keeps its own subscription to the same handler.
					_nudG2StarSize.ValueChanged -= nudGalaxySize_ValueChanged;
				}

				_nudG2StarSize = value;
				if (_nudG2StarSize != null)
				{
					_nudG2StarSize.ValueChanged += nudGalaxySize_ValueChanged;
				}
			}
		}

		internal virtual Label Label45
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label45;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label45 = value;
			}
		}

		/// <summary>
		/// Second spinner wired to nudGalaxySize_ValueChanged; assigning or clearing it does not
		/// touch nudG2StarSize's subscription.
		/// </summary>
		internal virtual NumericUpDown NudPlanetSize
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _NudPlanetSize;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_NudPlanetSize != null)
				{
					_NudPlanetSize.ValueChanged -= nudGalaxySize_ValueChanged;
				}

				_NudPlanetSize = value;
				if (_NudPlanetSize != null)
				{
					_NudPlanetSize.ValueChanged += nudGalaxySize_ValueChanged;
				}
			}
		}

		/// <summary>
		/// Plain holder for the planet picture box; no events are wired here.
		/// </summary>
		internal virtual PictureBox PicDSOPlanet
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _PicDSOPlanet;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_PicDSOPlanet = value;
			}
		}

		/// <summary>
		/// Routes Click to CmdFontGridLineAltAzLabels_Click with the same move-the-subscription
		/// setter.
		/// </summary>
		internal virtual Button CmdFontGridLineAltAzLabels
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _CmdFontGridLineAltAzLabels;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_CmdFontGridLineAltAzLabels != null)
				{
					_CmdFontGridLineAltAzLabels.Click -= CmdFontGridLineAltAzLabels_Click;
				}

				_CmdFontGridLineAltAzLabels = value;
				if (_CmdFontGridLineAltAzLabels != null)
				{
					_CmdFontGridLineAltAzLabels.Click += CmdFontGridLineAltAzLabels_Click;
				}
			}
		}

		/// <summary>
		/// Plain holder for the Alt/Az grid label font text box; no TextChanged handler is attached
		/// here.
		/// </summary>
		internal virtual TextBox txtFontGridLineAltAzLabels
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _txtFontGridLineAltAzLabels;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_txtFontGridLineAltAzLabels = value;
			}
		}

		/// <summary>
		/// Routes Click to cmdGridLinesAltAzColour_Click, detaching from any button previously
		/// held.
		/// </summary>
		internal virtual Button cmdGridLinesAltAzColour
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _cmdGridLinesAltAzColour;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_cmdGridLinesAltAzColour != null)
				{
					_cmdGridLinesAltAzColour.Click -= cmdGridLinesAltAzColour_Click;
				}

				_cmdGridLinesAltAzColour = value;
				if (_cmdGridLinesAltAzColour != null)
				{
					_cmdGridLinesAltAzColour.Click += cmdGridLinesAltAzColour_Click;
				}
			}
		}


		internal virtual Label Label57
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label57;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label57 = value;
			}
		}

		/// <summary>
		/// RA/Dec counterpart of CmdFontGridLineAltAzLabels, wiring Click to
		/// CmdFontGridLineRADecLabels_Click.
		/// </summary>
		internal virtual Button CmdFontGridLineRADecLabels
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _CmdFontGridLineRADecLabels;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_CmdFontGridLineRADecLabels != null)
				{
					_CmdFontGridLineRADecLabels.Click -= CmdFontGridLineRADecLabels_Click;
				}

				_CmdFontGridLineRADecLabels = value;
				if (_CmdFontGridLineRADecLabels != null)
				{
					_CmdFontGridLineRADecLabels.Click += CmdFontGridLineRADecLabels_Click;
				}
			}
		}

		/// <summary>
		/// Plain holder, matching txtFontGridLineAltAzLabels; no handler is attached.
		/// </summary>
		internal virtual TextBox txtFontGridLineRADecLabels
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _txtFontGridLineRADecLabels;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_txtFontGridLineRADecLabels = value;
			}
		}

		/// <summary>
		/// Routes Click to cmdGridLinesRADecColour_Click using the detach, store, attach sequence.
		/// </summary>
		internal virtual Button cmdGridLinesRADecColour
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _cmdGridLinesRADecColour;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_cmdGridLinesRADecColour != null)
				{
					_cmdGridLinesRADecColour.Click -= cmdGridLinesRADecColour_Click;
				}

				_cmdGridLinesRADecColour = value;
				if (_cmdGridLinesRADecColour != null)
				{
					_cmdGridLinesRADecColour.Click += cmdGridLinesRADecColour_Click;
				}
			}
		}

		internal virtual Label Label40
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label40;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label40 = value;
			}
		}

		internal virtual Label Label52
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label52;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label52 = value;
			}
		}

		/// <summary>
		/// Routes Click to cmdCelestialEquatorLineColour_Click; assigning null removes the
		/// subscription without adding a new one.
		/// </summary>
		internal virtual Button cmdCelestialEquatorLineColour
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _cmdCelestialEquatorLineColour;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_cmdCelestialEquatorLineColour != null)
				{
					_cmdCelestialEquatorLineColour.Click -= cmdCelestialEquatorLineColour_Click;
				}

				_cmdCelestialEquatorLineColour = value;
				if (_cmdCelestialEquatorLineColour != null)
				{
					_cmdCelestialEquatorLineColour.Click += cmdCelestialEquatorLineColour_Click;
				}
			}
		}

		/// <summary>
		/// Tab control holder with no event wiring; its pages are exposed by the three properties
		/// that follow.
		/// </summary>
		internal virtual TabControl TabControlColoursFonts
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _TabControlColoursFonts;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabControlColoursFonts = value;
			}
		}

		internal virtual TabPage TabColoursFontsLinesAndNames
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _TabColoursFontsLinesAndNames;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabColoursFontsLinesAndNames = value;
			}
		}

		internal virtual TabPage TabColoursFontsChartGrids
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _TabColoursFontsChartGrids;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabColoursFontsChartGrids = value;
			}
		}

		/// <summary>
		/// Plain holder; the property name is used exactly as it is spelled here, so any code
		/// referring to it must match that spelling.
		/// </summary>
		internal virtual TabPage TabColursFontsMilkyWay
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _TabColursFontsMilkyWay;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabColursFontsMilkyWay = value;
			}
		}

		/// <summary>
		/// Plain holder for the clocks checkbox; no CheckedChanged handler is wired through it.
		/// </summary>
		internal virtual CheckBox chkShowClocksOnStarCharts
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _chkShowClocksOnStarCharts;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_chkShowClocksOnStarCharts = value;
			}
		}

		internal virtual Label Label53
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label53;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label53 = value;
			}
		}

		/// <summary>
		/// Plain holder for the clock refresh spinner; no ValueChanged handler is wired here.
		/// </summary>
		internal virtual NumericUpDown nudStarChartClockRefresh
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _nudStarChartClockRefresh;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_nudStarChartClockRefresh = value;
			}
		}




		/// <summary>
		/// This label's Click goes to Label62_Click. The handler name does not follow the property
		/// name, so renaming either side means updating both the removal and the addition lines.
		/// </summary>
		internal virtual Label lblChartsSlew5
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _lblChartsSlew5;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_lblChartsSlew5 != null)
				{
					// Removal and addition must name the same handler. If they differ, the old
					// label keeps its subscription after reassignment.
					_lblChartsSlew5.Click -= Label62_Click;
				}

				_lblChartsSlew5 = value;
				if (_lblChartsSlew5 != null)
				{
					_lblChartsSlew5.Click += Label62_Click;
				}
			}
		}

		/// <summary>
		/// Unlike lblChartsSlew5 above, this label has no Click handler wired.
		/// </summary>
		internal virtual Label lblChartsSlew6
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _lblChartsSlew6;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblChartsSlew6 = value;
			}
		}

		/// <summary>
		/// Plain holder for the DSO minimum altitude spinner; no ValueChanged handler is attached
		/// here.
		/// </summary>
		internal virtual NumericUpDown nudStarChartSlewDSOMinAlt
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _nudStarChartSlewDSOMinAlt;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_nudStarChartSlewDSOMinAlt = value;
			}
		}

		internal virtual Label lblChartsSlew3
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _lblChartsSlew3;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblChartsSlew3 = value;
			}
		}

		internal virtual Label lblChartsSlew4
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _lblChartsSlew4;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblChartsSlew4 = value;
			}
		}

		/// <summary>
		/// Plain holder for the solar system minimum altitude spinner, parallel to
		/// nudStarChartSlewDSOMinAlt.
		/// </summary>
		internal virtual NumericUpDown nudStarChartSlewSolarSystemMinAlt
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _nudStarChartSlewSolarSystemMinAlt;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_nudStarChartSlewSolarSystemMinAlt = value;
			}
		}

		internal virtual Label lblChartsSlew1
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _lblChartsSlew1;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblChartsSlew1 = value;
			}
		}

		internal virtual Label lblChartsSlew2
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _lblChartsSlew2;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblChartsSlew2 = value;
			}
		}

		/// <summary>
		/// Plain holder for the alignment minimum altitude spinner; like the other two altitude
		/// spinners it has no event wiring.
		/// </summary>
		internal virtual NumericUpDown nudStarChartSlewAlignMinAlt
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _nudStarChartSlewAlignMinAlt;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_nudStarChartSlewAlignMinAlt = value;
			}
		}

		/// <summary>
		/// Plain holder for this text box; no TextChanged handler is attached through this setter.
		/// </summary>
		internal virtual TextBox txtEstimateICPcnt
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _txtEstimateICPcnt;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_txtEstimateICPcnt = value;
			}
		}

		/// <summary>
		/// Plain holder, paired with txtEstimateICPcnt; no event wiring.
		/// </summary>
		internal virtual TextBox txtEstimateICTotal
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _txtEstimateICTotal;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_txtEstimateICTotal = value;
			}
		}

		internal virtual Label Label69
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label69;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label69 = value;
			}
		}

		internal virtual Label Label70
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label70;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label70 = value;
			}
		}

		/// <summary>
		/// Plain holder for this text box, parallel to txtEstimateICPcnt.
		/// </summary>
		internal virtual TextBox txtEstimateNGCPcnt
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _txtEstimateNGCPcnt;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_txtEstimateNGCPcnt = value;
			}
		}

		/// <summary>
		/// Plain holder, paired with txtEstimateNGCPcnt; no event wiring.
		/// </summary>
		internal virtual TextBox txtEstimateNGCTotal
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _txtEstimateNGCTotal;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_txtEstimateNGCTotal = value;
			}
		}

		internal virtual Label Label67
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label67;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label67 = value;
			}
		}

		internal virtual Label Label68
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label68;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label68 = value;
			}
		}

		/// <summary>
		/// Last of the plain label holders; like the others it only stores and returns its field
		/// under the instance lock.
		/// </summary>
		internal virtual Label Label66
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label66;
			}

			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label66 = value;
			}
		}
	}
}
