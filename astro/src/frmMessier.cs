/*
 * Lets the user browse Messier objects, filter them, sort them and plot where one sits in the sky
 * on a chosen date. Number, constellation and type filters are checked three times: on each key
 * press, when the field loses focus, and again in CmdFind_Click. Only then does PopulateGrid fetch
 * the list from the data layer and rebuild the grid columns. Entering a row reads that row's
 * numeric ra/dec into AltAzData and redraws the AltAzGraph with the sun times held in the shared
 * Sun object, then shows the row's image and notes. Load must compute the sun times and create the
 * graph before the grid is bound, and a date change recomputes the sun times and replays RowEnter
 * for the current row.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using System.Reflection;
using EvroRio;
using ObneFen;

namespace astro
{
	/// <summary>
	/// Catalogue browser form: filters by number (1 to 110), constellation code and object type,
	/// sorts on header clicks, and draws the selected object's altitude/azimuth chart for the
	/// chosen local date.
	/// </summary>
	public class frmMessier : Form
	{
		/// <summary>
		/// Owns the tooltip component, so Dispose(true) releases it together with the form.
		/// </summary>
		private System.ComponentModel.IContainer components;
		private Button _b_clear;
		private GroupBox _Frame4;
		private TextBox _txtNotes;
		private GroupBox _Frame2;
		private GroupBox _Frame1;
		private Button _b_type_lov;
		private TextBox _f_find_type;
		private Button _CmdFind;
		private Button _b_const_lov;
		private TextBox _f_find_const;
		private TextBox _f_find_nbr;
		private Label _Label5;
		private Label _Label2;
		private Label _Label1;
		private GroupBox _Frame3;
		private PictureBox _f_picture_std;
		private GroupBox _FrameTime;
		private DataGridView _GrdMessier2;
		private PictureBox _altAzGraph;
		private TextBox _f_sun_set;
		private TextBox _f_sun_rise;
		private DateTimePicker _dtpDateLocal;
		private Button _btnDayMinusOne;
		private Button _btnDayPlusOne;
		private Button _CmdAddToObsList;
		private ToolTip _ToolTip1;
		/// <summary>
		/// Null until frmMessier_Load creates it. RowEnter uses it without a null check and relies
		/// on its empty catch if it runs earlier.
		/// </summary>
		private AltAzGraph _drawAltAzGraph;

		/// <summary>
		/// Shared sun state: ShowSunRiseSet fills it for the picker date, and Load and RowEnter
		/// read its horizon rise/set values when drawing the chart.
		/// </summary>
		readonly Sun sun = new Sun();
		/// <summary>
		/// Builds the altitude/azimuth point array for one RA/Dec on one date each time a row is
		/// entered.
		/// </summary>
		readonly AltAzData altAzData = new AltAzData();
		/// <summary>
		/// Holds the chart points for the current row; each RowEnter swaps in the array returned
		/// for the new object and date.
		/// </summary>
		Array _altAzarray = Array.CreateInstance(typeof(float), 24, 3);
		/// <summary>
		/// Prepares the grid as read-only before PopulateGrid adds its columns.
		/// </summary>
		readonly BasDataGridUtils dataGrid = new BasDataGridUtils();
		/// <summary>
		/// Supplies the filtered, sorted MessierList rows that the grid is bound to.
		/// </summary>
		readonly DataAccessLayer dal = new DataAccessLayer();
		/// <summary>
		/// Formats RA/Dec strings and writes currentDSOobject to the observation list file for
		/// CmdAddToObsList_Click.
		/// </summary>
		readonly XMLHelper xmlh = new XMLHelper();
		/// <summary>
		/// Sort glyph drawn into the header cells of the seven sortable columns.
		/// </summary>
		readonly Image ColumnSortIcon = astro.My.Resources.Resources.columnSort.ToBitmap();
		/// <summary>
		/// Sort key of the last query. PopulateGrid always sets it, so a header click can tell a
		/// repeat click from a click on a new column.
		/// </summary>
		string lastColumnSorted = string.Empty;
		/// <summary>
		/// Direction of the last header sort; toggled only by header clicks.
		/// </summary>
		string sortDirection = "ASC";

		/// <summary>
		/// InitializeComponent must run first, because every handler below is attached to controls
		/// it creates.
		/// </summary>
		public frmMessier()
		{
			InitializeComponent();
			// Load is also hooked to frmMessier_Load_1 inside InitializeComponent, so both
			// handlers run on load.
			FormClosed += frmMessier_FormClosed;
			Activated += frmMessier_Activated;
			// Load_1 was subscribed inside InitializeComponent, so it runs before this handler,
			// which does the real start-up work.
			Load += frmMessier_Load;
		}
		// Form overrides dispose to clean up the component list.
		protected override void Dispose(bool disposing)
		{
			// disposing is true only for an explicit Dispose call, when the managed components may
			// still be released. A finalizer call skips them.
			if (disposing)
			{
				if ((components != null))
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}
		/// <summary>
		/// Each wrapper's getter and setter are Synchronized, so they lock on the form instance.
		/// Wrappers that carry handlers move them from the old control to the new one on
		/// assignment.
		/// </summary>
		internal virtual Button b_clear
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _b_clear; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				// InitializeComponent writes the backing fields directly, so these setters only
				// wire or unwire handlers when a control is assigned through the property later.
				if (_b_clear != null)
				{
					_b_clear.Click -= b_clear_Click;
				}
				_b_clear = value;
				if (_b_clear != null)
				{
					_b_clear.Click += b_clear_Click;
				}
			}
		}
		/// <summary>
		/// Display-only containers and text boxes have plain wrappers with no handler wiring.
		/// </summary>
		internal virtual GroupBox Frame4
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _Frame4; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Frame4 = value; }
		}
		internal virtual TextBox txtNotes
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _txtNotes; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _txtNotes = value; }
		}
		internal virtual GroupBox Frame2
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _Frame2; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Frame2 = value; }
		}
		internal virtual GroupBox Frame1
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _Frame1; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Frame1 = value; }
		}
		internal virtual Button b_type_lov
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _b_type_lov; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_b_type_lov != null)
				{
					_b_type_lov.Click -= b_type_lov_Click;
				}
				_b_type_lov = value;
				if (_b_type_lov != null)
				{
					_b_type_lov.Click += b_type_lov_Click;
				}
			}
		}
		/// <summary>
		/// The type filter carries four handlers, and a control swapped in through this setter gets
		/// all of them. The Enter and TextChanged handlers do nothing.
		/// </summary>
		internal virtual TextBox f_find_type
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _f_find_type; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_f_find_type != null)
				{
					_f_find_type.Enter -= f_find_type_Enter;
					_f_find_type.KeyPress -= f_find_type_KeyPress;
					_f_find_type.Validating -= f_find_type_Validating;
					_f_find_type.TextChanged -= f_find_type_TextChanged;
				}
				_f_find_type = value;
				if (_f_find_type != null)
				{
					_f_find_type.Enter += f_find_type_Enter;
					_f_find_type.KeyPress += f_find_type_KeyPress;
					_f_find_type.Validating += f_find_type_Validating;
					_f_find_type.TextChanged += f_find_type_TextChanged;
				}
			}
		}
		internal virtual Button CmdFind
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _CmdFind; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_CmdFind != null)
				{
					_CmdFind.Click -= CmdFind_Click;
				}
				_CmdFind = value;
				if (_CmdFind != null)
				{
					_CmdFind.Click += CmdFind_Click;
				}
			}
		}
		internal virtual Button b_const_lov
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _b_const_lov; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_b_const_lov != null)
				{
					_b_const_lov.Click -= b_const_lov_Click;
				}
				_b_const_lov = value;
				if (_b_const_lov != null)
				{
					_b_const_lov.Click += b_const_lov_Click;
				}
			}
		}
		/// <summary>
		/// Unlike the type and number boxes, the constellation box has no TextChanged handler.
		/// </summary>
		internal virtual TextBox f_find_const
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _f_find_const; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_f_find_const != null)
				{
					_f_find_const.Enter -= f_find_const_Enter;
					_f_find_const.Validating -= f_find_const_Validating;
					_f_find_const.KeyPress -= f_find_const_KeyPress;
				}
				_f_find_const = value;
				if (_f_find_const != null)
				{
					_f_find_const.Enter += f_find_const_Enter;
					_f_find_const.Validating += f_find_const_Validating;
					_f_find_const.KeyPress += f_find_const_KeyPress;
				}
			}
		}
		internal virtual TextBox f_find_nbr
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _f_find_nbr; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_f_find_nbr != null)
				{
					_f_find_nbr.Enter -= f_find_nbr_Enter;
					_f_find_nbr.KeyPress -= f_find_nbr_KeyPress;
					_f_find_nbr.Validating -= f_find_nbr_Validating;
					_f_find_nbr.TextChanged -= f_find_nbr_TextChanged;
				}
				_f_find_nbr = value;
				if (_f_find_nbr != null)
				{
					_f_find_nbr.Enter += f_find_nbr_Enter;
					_f_find_nbr.KeyPress += f_find_nbr_KeyPress;
					_f_find_nbr.Validating += f_find_nbr_Validating;
					_f_find_nbr.TextChanged += f_find_nbr_TextChanged;
				}
			}
		}
		internal virtual Label Label5
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _Label5; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label5 = value; }
		}
		internal virtual Label Label2
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _Label2; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label2 = value; }
		}
		internal virtual Label Label1
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _Label1; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Label1 = value; }
		}
		internal virtual GroupBox Frame3
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _Frame3; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _Frame3 = value; }
		}
		internal virtual PictureBox f_picture_std
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _f_picture_std; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _f_picture_std = value; }
		}
		internal virtual GroupBox FrameTime
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _FrameTime; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _FrameTime = value; }
		}
		/// <summary>
		/// Only RowEnter and CellContentClick are rewired here. CellPainting and
		/// ColumnHeaderMouseClick are attached in InitializeComponent alone, so a grid assigned
		/// through this property would not get the sort glyphs or header sorting.
		/// </summary>
		internal virtual DataGridView GrdMessier2
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _GrdMessier2; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_GrdMessier2 != null)
				{
					_GrdMessier2.RowEnter -= GrdMessier2_RowEnter;
					_GrdMessier2.CellContentClick -= GrdMessier2_CellContentClick;
				}
				_GrdMessier2 = value;
				if (_GrdMessier2 != null)
				{
					_GrdMessier2.RowEnter += GrdMessier2_RowEnter;
					_GrdMessier2.CellContentClick += GrdMessier2_CellContentClick;
				}
			}
		}
		internal virtual PictureBox altAzGraph
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _altAzGraph; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _altAzGraph = value; }
		}
		internal virtual TextBox f_sun_set
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _f_sun_set; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _f_sun_set = value; }
		}
		internal virtual TextBox f_sun_rise
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _f_sun_rise; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _f_sun_rise = value; }
		}
		/// <summary>
		/// ValueChanged is the single path by which a new date reaches the sun times and the chart,
		/// whether from the picker or the +/- buttons.
		/// </summary>
		internal virtual DateTimePicker dtpDateLocal
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _dtpDateLocal; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_dtpDateLocal != null)
				{
					_dtpDateLocal.ValueChanged -= dtpDateLocal_ValueChanged;
				}
				_dtpDateLocal = value;
				if (_dtpDateLocal != null)
				{
					_dtpDateLocal.ValueChanged += dtpDateLocal_ValueChanged;
				}
			}
		}
		internal virtual Button btnDayMinusOne
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _btnDayMinusOne; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_btnDayMinusOne != null)
				{
					_btnDayMinusOne.Click -= btnDayMinusOne_Click;
				}
				_btnDayMinusOne = value;
				if (_btnDayMinusOne != null)
				{
					_btnDayMinusOne.Click += btnDayMinusOne_Click;
				}
			}
		}
		internal virtual Button btnDayPlusOne
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _btnDayPlusOne; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_btnDayPlusOne != null)
				{
					_btnDayPlusOne.Click -= btnDayPlusOne_Click;
				}
				_btnDayPlusOne = value;
				if (_btnDayPlusOne != null)
				{
					_btnDayPlusOne.Click += btnDayPlusOne_Click;
				}
			}
		}
		internal virtual Button CmdAddToObsList
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _CmdAddToObsList; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set
			{
				if (_CmdAddToObsList != null)
				{
					_CmdAddToObsList.Click -= CmdAddToObsList_Click;
				}
				_CmdAddToObsList = value;
				if (_CmdAddToObsList != null)
				{
					_CmdAddToObsList.Click += CmdAddToObsList_Click;
				}
			}
		}
		internal virtual ToolTip ToolTip1
		{
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			get { return _ToolTip1; }
			[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
			set { _ToolTip1 = value; }
		}
		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMessier));
			_b_clear = new Button();
			_Frame4 = new GroupBox();
			_txtNotes = new TextBox();
			_Frame2 = new GroupBox();
			_btnDayMinusOne = new Button();
			_btnDayPlusOne = new Button();
			_dtpDateLocal = new DateTimePicker();
			_Frame1 = new GroupBox();
			_b_type_lov = new Button();
			_f_find_type = new TextBox();
			_CmdFind = new Button();
			_b_const_lov = new Button();
			_f_find_const = new TextBox();
			_f_find_nbr = new TextBox();
			_Label5 = new Label();
			_Label2 = new Label();
			_Label1 = new Label();
			_Frame3 = new GroupBox();
			_CmdAddToObsList = new Button();
			_f_picture_std = new PictureBox();
			_GrdMessier2 = new DataGridView();
			_FrameTime = new GroupBox();
			_f_sun_set = new TextBox();
			_f_sun_rise = new TextBox();
			_ToolTip1 = new ToolTip(components);
			_altAzGraph = new PictureBox();
			_Frame4.SuspendLayout();
			_Frame2.SuspendLayout();
			_Frame1.SuspendLayout();
			_Frame3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)_f_picture_std).BeginInit();
			((System.ComponentModel.ISupportInitialize)_GrdMessier2).BeginInit();
			_FrameTime.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)_altAzGraph).BeginInit();
			SuspendLayout();
			// 
			// b_clear
			// 
			_b_clear.BackColor = Color.FromArgb(224, 224, 224);
			_b_clear.ForeColor = SystemColors.ControlText;
			_b_clear.Location = new Point(794, 14);
			_b_clear.Name = "_b_clear";
			_b_clear.Size = new Size(61, 30);
			_b_clear.TabIndex = 36;
			_b_clear.TabStop = false;
			_b_clear.Text = "&Reset";
			_ToolTip1.SetToolTip(_b_clear, "Clear all fields for a new search");
			_b_clear.UseVisualStyleBackColor = false;
			_b_clear.Click += b_clear_Click;
			// 
			// Frame4
			// 
			_Frame4.BackColor = SystemColors.Control;
			_Frame4.Controls.Add(_txtNotes);
			_Frame4.ForeColor = SystemColors.ControlText;
			_Frame4.Location = new Point(6, 308);
			_Frame4.Name = "_Frame4";
			_Frame4.Size = new Size(849, 69);
			_Frame4.TabIndex = 17;
			_Frame4.TabStop = false;
			_Frame4.Text = "NGC Description";
			// 
			// txtNotes
			// 
			_txtNotes.BackColor = SystemColors.Control;
			_txtNotes.ForeColor = SystemColors.WindowText;
			_txtNotes.Location = new Point(8, 17);
			_txtNotes.Multiline = true;
			_txtNotes.Name = "_txtNotes";
			_txtNotes.ReadOnly = true;
			_txtNotes.Size = new Size(831, 42);
			_txtNotes.TabIndex = 5;
			_txtNotes.TabStop = false;
			// 
			// Frame2
			// 
			_Frame2.BackColor = SystemColors.Control;
			_Frame2.Controls.Add(_btnDayMinusOne);
			_Frame2.Controls.Add(_btnDayPlusOne);
			_Frame2.Controls.Add(_dtpDateLocal);
			_Frame2.ForeColor = SystemColors.ControlText;
			_Frame2.Location = new Point(417, 4);
			_Frame2.Name = "_Frame2";
			_Frame2.Size = new Size(232, 47);
			_Frame2.TabIndex = 15;
			_Frame2.TabStop = false;
			_Frame2.Text = "Date";
			// 
			// btnDayMinusOne
			// 
			_btnDayMinusOne.Location = new Point(175, 18);
			_btnDayMinusOne.Name = "_btnDayMinusOne";
			_btnDayMinusOne.Size = new Size(23, 23);
			_btnDayMinusOne.TabIndex = 10;
			_btnDayMinusOne.Text = "-";
			_btnDayMinusOne.UseVisualStyleBackColor = true;
			_btnDayMinusOne.Click += btnDayMinusOne_Click;
			// 
			// btnDayPlusOne
			// 
			_btnDayPlusOne.Location = new Point(199, 18);
			_btnDayPlusOne.Name = "_btnDayPlusOne";
			_btnDayPlusOne.Size = new Size(23, 23);
			_btnDayPlusOne.TabIndex = 11;
			_btnDayPlusOne.Text = "+";
			_btnDayPlusOne.UseVisualStyleBackColor = true;
			_btnDayPlusOne.Click += btnDayPlusOne_Click;
			// 
			// dtpDateLocal
			// 
			_dtpDateLocal.Location = new Point(10, 18);
			_dtpDateLocal.Name = "_dtpDateLocal";
			_dtpDateLocal.Size = new Size(160, 22);
			_dtpDateLocal.TabIndex = 8;
			_dtpDateLocal.ValueChanged += dtpDateLocal_ValueChanged;
			// 
			// Frame1
			// 
			_Frame1.BackColor = SystemColors.Control;
			_Frame1.Controls.Add(_b_type_lov);
			_Frame1.Controls.Add(_f_find_type);
			_Frame1.Controls.Add(_CmdFind);
			_Frame1.Controls.Add(_b_const_lov);
			_Frame1.Controls.Add(_f_find_const);
			_Frame1.Controls.Add(_f_find_nbr);
			_Frame1.Controls.Add(_Label5);
			_Frame1.Controls.Add(_Label2);
			_Frame1.Controls.Add(_Label1);
			_Frame1.ForeColor = SystemColors.ControlText;
			_Frame1.Location = new Point(5, 4);
			_Frame1.Name = "_Frame1";
			_Frame1.Size = new Size(406, 47);
			_Frame1.TabIndex = 10;
			_Frame1.TabStop = false;
			_Frame1.Text = "Search Criteria";
			// 
			// b_type_lov
			// 
			_b_type_lov.BackColor = SystemColors.Control;
			_b_type_lov.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point);
			_b_type_lov.ForeColor = SystemColors.ControlText;
			_b_type_lov.Image = (Image)resources.GetObject("_b_type_lov.Image");
			_b_type_lov.Location = new Point(174, 17);
			_b_type_lov.Name = "_b_type_lov";
			_b_type_lov.Size = new Size(22, 22);
			_b_type_lov.TabIndex = 28;
			_b_type_lov.TabStop = false;
			_ToolTip1.SetToolTip(_b_type_lov, "Show pick list of all object types");
			_b_type_lov.UseVisualStyleBackColor = false;
			_b_type_lov.Click += b_type_lov_Click;
			// 
			// f_find_type
			// 
			_f_find_type.BackColor = SystemColors.Window;
			_f_find_type.CharacterCasing = CharacterCasing.Upper;
			_f_find_type.ForeColor = SystemColors.WindowText;
			_f_find_type.Location = new Point(131, 17);
			_f_find_type.MaxLength = 3;
			_f_find_type.Name = "_f_find_type";
			_f_find_type.Size = new Size(40, 22);
			_f_find_type.TabIndex = 1;
			_ToolTip1.SetToolTip(_f_find_type, "Enter an Object type for query");
			_f_find_type.TextChanged += f_find_type_TextChanged;
			_f_find_type.Enter += f_find_type_Enter;
			_f_find_type.KeyPress += f_find_type_KeyPress;
			_f_find_type.Validating += f_find_type_Validating;
			// 
			// CmdFind
			// 
			_CmdFind.BackColor = SystemColors.Control;
			_CmdFind.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
			_CmdFind.ForeColor = SystemColors.ControlText;
			_CmdFind.Location = new Point(325, 12);
			_CmdFind.Name = "_CmdFind";
			_CmdFind.Size = new Size(71, 30);
			_CmdFind.TabIndex = 12;
			_CmdFind.TabStop = false;
			_CmdFind.Text = "&Find";
			_ToolTip1.SetToolTip(_CmdFind, "Execute query");
			_CmdFind.UseVisualStyleBackColor = false;
			_CmdFind.Click += CmdFind_Click;
			// 
			// b_const_lov
			// 
			_b_const_lov.BackColor = SystemColors.Control;
			_b_const_lov.Font = new Font("Microsoft Sans Serif", 8.25f, FontStyle.Regular, GraphicsUnit.Point);
			_b_const_lov.ForeColor = SystemColors.ControlText;
			_b_const_lov.Image = (Image)resources.GetObject("_b_const_lov.Image");
			_b_const_lov.Location = new Point(292, 17);
			_b_const_lov.Name = "_b_const_lov";
			_b_const_lov.Size = new Size(22, 22);
			_b_const_lov.TabIndex = 11;
			_b_const_lov.TabStop = false;
			_ToolTip1.SetToolTip(_b_const_lov, "Show pick list of all Constellation Codes");
			_b_const_lov.UseVisualStyleBackColor = false;
			_b_const_lov.Click += b_const_lov_Click;
			// 
			// f_find_const
			// 
			_f_find_const.BackColor = SystemColors.Window;
			_f_find_const.CharacterCasing = CharacterCasing.Upper;
			_f_find_const.ForeColor = SystemColors.WindowText;
			_f_find_const.Location = new Point(250, 17);
			_f_find_const.MaxLength = 3;
			_f_find_const.Name = "_f_find_const";
			_f_find_const.Size = new Size(40, 22);
			_f_find_const.TabIndex = 2;
			_ToolTip1.SetToolTip(_f_find_const, "Enter a constellation code for query");
			_f_find_const.Enter += f_find_const_Enter;
			_f_find_const.KeyPress += f_find_const_KeyPress;
			_f_find_const.Validating += f_find_const_Validating;
			// 
			// f_find_nbr
			// 
			_f_find_nbr.BackColor = SystemColors.Window;
			_f_find_nbr.ForeColor = SystemColors.WindowText;
			_f_find_nbr.Location = new Point(45, 17);
			_f_find_nbr.MaxLength = 3;
			_f_find_nbr.Name = "_f_find_nbr";
			_f_find_nbr.Size = new Size(31, 22);
			_f_find_nbr.TabIndex = 0;
			_ToolTip1.SetToolTip(_f_find_nbr, "Enter a M No. for query");
			_f_find_nbr.TextChanged += f_find_nbr_TextChanged;
			_f_find_nbr.Enter += f_find_nbr_Enter;
			_f_find_nbr.KeyPress += f_find_nbr_KeyPress;
			_f_find_nbr.Validating += f_find_nbr_Validating;
			// 
			// Label5
			// 
			_Label5.BackColor = SystemColors.Control;
			_Label5.ForeColor = SystemColors.ControlText;
			_Label5.Location = new Point(86, 19);
			_Label5.Name = "_Label5";
			_Label5.Size = new Size(44, 19);
			_Label5.TabIndex = 26;
			_Label5.Text = "Type:";
			// 
			// Label2
			// 
			_Label2.BackColor = SystemColors.Control;
			_Label2.ForeColor = SystemColors.ControlText;
			_Label2.Location = new Point(205, 19);
			_Label2.Name = "_Label2";
			_Label2.Size = new Size(47, 17);
			_Label2.TabIndex = 14;
			_Label2.Text = "Const:";
			// 
			// Label1
			// 
			_Label1.BackColor = SystemColors.Control;
			_Label1.ForeColor = SystemColors.ControlText;
			_Label1.Location = new Point(10, 19);
			_Label1.Name = "_Label1";
			_Label1.Size = new Size(39, 17);
			_Label1.TabIndex = 13;
			_Label1.Text = "Nbr:";
			// 
			// Frame3
			// 
			_Frame3.BackColor = SystemColors.Control;
			_Frame3.Controls.Add(_CmdAddToObsList);
			_Frame3.Controls.Add(_f_picture_std);
			_Frame3.Controls.Add(_GrdMessier2);
			_Frame3.ForeColor = SystemColors.ControlText;
			_Frame3.Location = new Point(5, 55);
			_Frame3.Name = "_Frame3";
			_Frame3.Size = new Size(850, 247);
			_Frame3.TabIndex = 8;
			_Frame3.TabStop = false;
			_Frame3.Text = "Objects";
			// 
			// CmdAddToObsList
			// 
			_CmdAddToObsList.Location = new Point(694, 204);
			_CmdAddToObsList.Name = "_CmdAddToObsList";
			_CmdAddToObsList.Size = new Size(146, 23);
			_CmdAddToObsList.TabIndex = 12;
			_CmdAddToObsList.Text = "Add to obs list";
			_CmdAddToObsList.UseVisualStyleBackColor = true;
			_CmdAddToObsList.Click += CmdAddToObsList_Click;
			// 
			// f_picture_std
			// 
			_f_picture_std.BackColor = SystemColors.Control;
			_f_picture_std.BorderStyle = BorderStyle.Fixed3D;
			_f_picture_std.ErrorImage = (Image)resources.GetObject("_f_picture_std.ErrorImage");
			_f_picture_std.Image = (Image)resources.GetObject("_f_picture_std.Image");
			_f_picture_std.Location = new Point(694, 16);
			_f_picture_std.Name = "_f_picture_std";
			_f_picture_std.Size = new Size(146, 182);
			_f_picture_std.SizeMode = PictureBoxSizeMode.StretchImage;
			_f_picture_std.TabIndex = 0;
			_f_picture_std.TabStop = false;
			// 
			// GrdMessier2
			// 
			_GrdMessier2.AllowUserToAddRows = false;
			_GrdMessier2.AllowUserToDeleteRows = false;
			_GrdMessier2.AllowUserToResizeRows = false;
			_GrdMessier2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			_GrdMessier2.Location = new Point(11, 16);
			_GrdMessier2.Name = "_GrdMessier2";
			_GrdMessier2.Size = new Size(677, 225);
			_GrdMessier2.TabIndex = 11;
			_GrdMessier2.CellContentClick += GrdMessier2_CellContentClick;
			_GrdMessier2.CellPainting += _GrdMessier2_CellPainting;
			_GrdMessier2.ColumnHeaderMouseClick += _GrdMessier2_ColumnHeaderMouseClick;
			_GrdMessier2.RowEnter += GrdMessier2_RowEnter;
			// 
			// FrameTime
			// 
			_FrameTime.BackColor = SystemColors.Control;
			_FrameTime.Controls.Add(_f_sun_set);
			_FrameTime.Controls.Add(_f_sun_rise);
			_FrameTime.ForeColor = SystemColors.ControlText;
			_FrameTime.Location = new Point(655, 4);
			_FrameTime.Name = "_FrameTime";
			_FrameTime.Size = new Size(128, 47);
			_FrameTime.TabIndex = 20;
			_FrameTime.TabStop = false;
			_FrameTime.Text = "Sun Rise && Set";
			// 
			// f_sun_set
			// 
			_f_sun_set.Location = new Point(60, 19);
			_f_sun_set.Name = "_f_sun_set";
			_f_sun_set.ReadOnly = true;
			_f_sun_set.Size = new Size(50, 22);
			_f_sun_set.TabIndex = 39;
			_f_sun_set.TabStop = false;
			// 
			// f_sun_rise
			// 
			_f_sun_rise.Location = new Point(6, 19);
			_f_sun_rise.Name = "_f_sun_rise";
			_f_sun_rise.ReadOnly = true;
			_f_sun_rise.Size = new Size(48, 22);
			_f_sun_rise.TabIndex = 38;
			_f_sun_rise.TabStop = false;
			// 
			// altAzGraph
			// 
			_altAzGraph.Location = new Point(9, 388);
			_altAzGraph.Name = "_altAzGraph";
			_altAzGraph.Size = new Size(846, 220);
			_altAzGraph.TabIndex = 37;
			_altAzGraph.TabStop = false;
			// 
			// frmMessier
			// 
			AutoScaleBaseSize = new Size(6, 15);
			BackColor = SystemColors.Control;
			ClientSize = new Size(862, 609);
			Controls.Add(_altAzGraph);
			Controls.Add(_b_clear);
			Controls.Add(_Frame4);
			Controls.Add(_Frame2);
			Controls.Add(_Frame1);
			Controls.Add(_Frame3);
			Controls.Add(_FrameTime);
			Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
			ForeColor = SystemColors.ControlText;
			FormBorderStyle = FormBorderStyle.FixedSingle;
			Icon = (Icon)resources.GetObject("$this.Icon");
			MaximizeBox = false;
			Name = "frmMessier";
			StartPosition = FormStartPosition.Manual;
			Text = "Messier";
			_Frame4.ResumeLayout(false);
			_Frame4.PerformLayout();
			_Frame2.ResumeLayout(false);
			_Frame1.ResumeLayout(false);
			_Frame1.PerformLayout();
			_Frame3.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)_f_picture_std).EndInit();
			((System.ComponentModel.ISupportInitialize)_GrdMessier2).EndInit();
			_FrameTime.ResumeLayout(false);
			_FrameTime.PerformLayout();
			((System.ComponentModel.ISupportInitialize)_altAzGraph).EndInit();
			Load += new EventHandler(frmMessier_Load_1);
			ResumeLayout(false);
		}
		//======================================================================================================================================
		#region "Form Event Handlers ================================================="

		private void b_clear_Click(object sender, EventArgs e)
		{

			// Every failure in the reset sequence is reported through the same fatal-message
			// helper, with the handler's name.
			try
			{
				// The fields are emptied before the search runs, so CmdFind_Click finds no filters
				// to validate.
				f_find_nbr.Text = "";
				f_find_const.Text = "";
				f_find_type.Text = "";
				// Also raises ValueChanged, so sun times return to today.
				dtpDateLocal.Value = DateTime.Now;
				// With every filter empty, the validation is skipped and the full list is reloaded
				// sorted by number ascending.
				CmdFind_Click(sender, e);
				// Focus goes back to the number field, the first search field (tab index 0).
				f_find_nbr.Focus();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

		}
		/// <summary>
		/// Closes the form through KeyExit.
		/// </summary>
		private void b_close_Click(object sender, EventArgs e)
		{

			try
			{
				// close window
				KeyExit();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

		}

		/// <summary>
		/// Opens the modal constellation pick list and copies the code it returns in OutParams[1]
		/// into the filter field.
		/// </summary>
		private void b_const_lov_Click(object sender, EventArgs e)
		{
			try
			{
				using (FrmLOV frmlov = new FrmLOV(FrmLOV.LOVtype.constellation))
				{
					// ShowDialog blocks until the pick list is closed, so OutParams is read only
					// after the user has chosen or cancelled.
					frmlov.ShowDialog();
					// This should always be populated.
					if (!string.IsNullOrEmpty(frmlov.OutParams[1]))
					{
						// An empty result leaves any code already typed in the field unchanged.
						f_find_const.Text = frmlov.OutParams[1];
					}
				}
				// Focus returns to the field, so the chosen code is checked by Validating when the
				// user leaves it.
				f_find_const.Focus();
				return;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

		}

		/// <summary>
		/// Type pick list. It works like the constellation pick list but offers Messier object
		/// types and fills the type field.
		/// </summary>
		private void b_type_lov_Click(object sender, EventArgs e)
		{

			try
			{
				using (FrmLOV frmlov = new FrmLOV(FrmLOV.LOVtype.messierObjectTYpe))
                {
                    frmlov.ShowDialog();
                    // This should always be populated.
                    if (!string.IsNullOrEmpty(frmlov.OutParams[1]))
                    {
                        f_find_type.Text = frmlov.OutParams[1];
                    }
                }
				f_find_type.Focus();
				return;

			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);

			}
		}

		/// <summary>
		/// Runs a search with the three filter fields. The first failed check ends the handler, and
		/// the grid keeps its previous rows.
		/// </summary>
		private void CmdFind_Click(object sender, EventArgs e)
		{
			try
			{
				if (!string.IsNullOrEmpty(f_find_nbr.Text))
				{
					// These checks repeat the Validating handlers, so a search never runs with an
					// out-of-range number or an unknown code. An empty field means no filter on
					// that column.
					if (!FieldValidation.ValNbrRange("Number", 1, 110, Convert.ToDouble(f_find_nbr.Text)))
					{
						return ;
					}
				}
				if (!string.IsNullOrEmpty(f_find_const.Text))
				{
					string buf = "";
					// buf is only a ref argument for the validator. Its contents are not used
					// here.
					if (!validateCodes.validateConstCode(f_find_const.Text, ref buf))
					{
						AwbMsg.MsgOK("Invalid Constellation Code", "");
						return ;
					}
				}
				if (!string.IsNullOrEmpty(f_find_type.Text))
				{
					// Types are checked against the Messier set of deep sky object types, the same
					// set the Validating handler uses.
					if (!(validateCodes.validateDSOType(f_find_type.Text, validateCodes.DSOtype.messier)))
					{
						AwbMsg.MsgOK("Invalid deep sky object type", "");
						return ;
					}
				}
				// A search always sorts by number ascending, whatever header sort was in force.
				PopulateGrid(f_find_nbr.Text, f_find_const.Text, f_find_type.Text, "nbr", "ASC");
				// The grid takes focus after a search, as it does on form activation.
				GrdMessier2.Focus();

			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void f_find_const_Enter(object sender, EventArgs e)
		{
		}
		/// <summary>
		/// Runs when focus leaves the constellation box, before the next control gets it.
		/// </summary>
		private void f_find_const_Validating(object sender, System.ComponentModel.CancelEventArgs e)
		{

			try
			{
				// 3 char const code - something similar to an IATA airlines code - don't raise error if none entered
				if (!string.IsNullOrEmpty(f_find_const.Text))
				{
					string buf = "";
					if (!validateCodes.validateConstCode(f_find_const.Text, ref buf))
					{
						AwbMsg.MsgOK("Invalid Constellation Code", "");
						// Cancel keeps focus in the field until the code is valid or the field is
						// emptied.
						e.Cancel = true;
					}
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		private void f_find_nbr_Enter(object sender, EventArgs e)
		{
		}

		private void f_find_type_Enter(object sender, EventArgs e)
		{
		}

		/// <summary>
		/// Type box key filter: keys that the letter-only check rejects are dropped. Upper casing
		/// and the three-character limit come from the box's own settings.
		/// </summary>
		private void f_find_type_KeyPress(object sender, KeyPressEventArgs e)
		{
			// KeyChar is widened to int here and narrowed to short for the helper.
			int KeyAscii = e.KeyChar;
			try
			{
				// A zero result rejects the key. Handled = true drops the character before it
				// reaches the box.
				if (FieldValidation.UtlAlphaOnly((short)KeyAscii) == 0)
				{
					e.Handled = true;
				}
				else
				{
					e.Handled = false;
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		/// <summary>
		/// Same rule as the constellation check: empty passes, and an unknown type shows a message
		/// and holds focus.
		/// </summary>
		private void f_find_type_Validating(object sender, System.ComponentModel.CancelEventArgs e)
		{
			try
			{
				if (!string.IsNullOrEmpty(f_find_type.Text))
				{
					if (!(validateCodes.validateDSOType(f_find_type.Text, validateCodes.DSOtype.messier)))
					{
						AwbMsg.MsgOK("Invalid deep sky object type", "");
						e.Cancel = true;
					}
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// When the form closes, the MDI parent form is asked to restore its logo.
		/// </summary>
		private void frmMessier_FormClosed(object sender, FormClosedEventArgs e)
		{
			try
			{
				My.MyProject.Forms.frmMDI.RestablishMDILogo();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);

			}

		}

		/// <summary>
		/// Letter-only key filter for the constellation code, the same as the type box.
		/// </summary>
		private void f_find_const_KeyPress(object sender, KeyPressEventArgs e)
		{
			int KeyAscii = e.KeyChar;
			try
			{
				if (FieldValidation.UtlAlphaOnly((short)KeyAscii) == 0)
				{
					e.Handled = true;
				}
				else
				{
					e.Handled = false;
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		private void f_find_nbr_KeyPress(object sender, KeyPressEventArgs e)
		{
			int KeyAscii = e.KeyChar;
			try
			{
				// Digits only, as the KeyPress filter lets through. Validating and CmdFind still
				// apply the 1 to 110 range.
				if (FieldValidation.UtlNumericOnly((short)KeyAscii, false) == 0)
				{
					e.Handled = true;
				}
				else
				{
					e.Handled = false;
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		private void f_find_nbr_Validating(object sender, System.ComponentModel.CancelEventArgs e)
		{
			try
			{
				if (!string.IsNullOrEmpty(f_find_nbr.Text))
				{
					// Range is 1 to 110 inclusive. An empty field is accepted as no filter.
					if (!FieldValidation.ValNbrRange("Number", 1, 110, Convert.ToDouble(f_find_nbr.Text)))
					{
						e.Cancel = true;
					}
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		/// <summary>
		/// Runs on every activation, including the first one after Load.
		/// </summary>
		private void frmMessier_Activated(object sender, System.EventArgs e)
		{
			try
			{
				// The grid takes focus each time the form is activated.
				GrdMessier2.Focus();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}


		/// <summary>
		/// Start-up order: centre the form, load the image index, compute the sun times, build the
		/// graph, then bind the grid.
		/// </summary>
		private void frmMessier_Load(object sender, System.EventArgs e)
		{
			try
			{
				My.MyProject.Forms.frmMDI.utlCenterForm(this, true);
				// fetch xml file with ngc object specific images
				DataAccessLayer.GetXMLDSOImages();
				// Sun times must be computed before the chart is initialised, because
				// Init12to12AltAzChart reads sun.HorizonSunRise/HorizonSunSet.
				ShowSunRiseSet(dtpDateLocal.Value);
				// A property cannot be passed by ref, so the PictureBox goes through a local
				// variable.
				PictureBox graphBox = altAzGraph;
				_drawAltAzGraph = new AltAzGraph(ref graphBox, "Messier Altitude / Azimuth", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground, globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines, globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd, globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
				// AltAzGraph takes the PictureBox by ref, so whatever it leaves in graphBox is
				// stored back.
				altAzGraph = graphBox;
				// Draws the empty chart with today's sun rise and set before any object is
				// plotted.
				_drawAltAzGraph.Init12to12AltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, false, false);
				// The graph exists before the grid is bound, so the RowEnter of the first row draws it.
				PopulateGrid();
				// Select also makes the grid the active control, so keyboard navigation starts in
				// the list.
				GrdMessier2.Select();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

		}
		/// <summary>
		/// Looks up the Messier image for the given number (for example "31") and shows it in the
		/// picture box. The exception handler reports any lookup failure.
		/// </summary>
		private void displayImage(string pNbr)
		{
			try
			{
				Image img = null;
				img = objectImages.getImage(pNbr, objectImages.imageType.messier);
				f_picture_std.Image = img;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		/// <summary>
		/// With no arguments (as in Load) it shows the whole catalogue sorted by number ascending.
		/// Empty filter strings mean no filter on that field.
		/// </summary>
		private void PopulateGrid(string pFindNbr = "", string pFindConstCode = "", string pFindTypeCode = "", string pSortByCol = "nbr", string pSortDirection = "ASC")
		{
			try
			{
				// Set before the query, so it records the requested key even when the fetch fails.
				lastColumnSorted = pSortByCol;
				// Unbind before the columns are rebuilt below, then rebind the fresh list at the
				// end.
				GrdMessier2.DataSource = null;
				List<MessierList> q = dal.getAllMessierAsFilteredList(pFindNbr, pFindConstCode, pFindTypeCode, pSortByCol, pSortDirection);
				// The helper prepares the grid each time, and the Columns.Add calls that follow
				// build the column set again on every call.
				dataGrid.initReadOnlyDataViewGrid(GrdMessier2, true);
				// Column Names are the keys used by the header-click switch, RowEnter,
				// DisplayNotes and CmdAddToObsList. DataPropertyName must match the MessierList
				// property being shown.
				int ndx = GrdMessier2.Columns.Add("nbr", "No.");
				GrdMessier2.Columns[ndx].DataPropertyName = "nbr";
				ndx = GrdMessier2.Columns.Add("type", "Type");
				GrdMessier2.Columns[ndx].DataPropertyName = "type";
				ndx = GrdMessier2.Columns.Add("name", "Name");
				GrdMessier2.Columns[ndx].DataPropertyName = "name";
				ndx = GrdMessier2.Columns.Add("ConstCode", "Const");
				GrdMessier2.Columns[ndx].DataPropertyName = "ConstCode";
				ndx = GrdMessier2.Columns.Add("raStr", "RA");
				GrdMessier2.Columns[ndx].DataPropertyName = "raStr";
				ndx = GrdMessier2.Columns.Add("decStr", "Dec");
				GrdMessier2.Columns[ndx].DataPropertyName = "decStr";
				ndx = GrdMessier2.Columns.Add("magV", "Mag");
				GrdMessier2.Columns[ndx].DataPropertyName = "magV";
				ndx = GrdMessier2.Columns.Add("size", "Size");
				GrdMessier2.Columns[ndx].DataPropertyName = "size";
				ndx = GrdMessier2.Columns.Add("ngcstr", "NGC");
				GrdMessier2.Columns[ndx].DataPropertyName = "ngcstr";
				ndx = GrdMessier2.Columns.Add("notes", "Notes");
				GrdMessier2.Columns[ndx].DataPropertyName = "notes";
				// The hidden columns stay bound so the raw ra/dec values and the other fields can
				// be read from the row cells without another query.
				ndx = GrdMessier2.Columns.Add("dist", "Dist");
				GrdMessier2.Columns[ndx].DataPropertyName = "dist";
				GrdMessier2.Columns[ndx].Visible = false;
				ndx = GrdMessier2.Columns.Add("ngc_ic", "NGC");
				GrdMessier2.Columns[ndx].DataPropertyName = "ngc_ic";
				GrdMessier2.Columns[ndx].Visible = false;
				ndx = GrdMessier2.Columns.Add("ngcICnbr", "NGC");
				GrdMessier2.Columns[ndx].DataPropertyName = "ngcICnbr";
				GrdMessier2.Columns[ndx].Visible = false;
				ndx = GrdMessier2.Columns.Add("ra", "ra");
				GrdMessier2.Columns[ndx].DataPropertyName = "ra";
				GrdMessier2.Columns[ndx].Visible = false;
				ndx = GrdMessier2.Columns.Add("dec", "dec");
				GrdMessier2.Columns[ndx].DataPropertyName = "dec";
				GrdMessier2.Columns[ndx].Visible = false;
				ndx = GrdMessier2.Columns.Add("dec_degs", "decdegs");
				GrdMessier2.Columns[ndx].DataPropertyName = "dec_degs";
				GrdMessier2.Columns[ndx].Visible = false;
				ndx = GrdMessier2.Columns.Add("notes", "Notes");
				GrdMessier2.Columns[ndx].DataPropertyName = "notes";
				GrdMessier2.Columns[ndx].Visible = false;
				// Binding comes after the columns exist, so the list's properties fill them
				// through DataPropertyName.
				GrdMessier2.DataSource = q;
				// DisplayedCells measures only the rows now on screen, so widths fit the first
				// visible page.
				GrdMessier2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells);
				// Fill gives Notes whatever width the auto-sized columns leave.
				GrdMessier2.Columns["notes"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
				GrdMessier2.Focus();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		/// <summary>
		/// Public so other code can close this form. Close raises FormClosed, which restores the
		/// MDI logo.
		/// </summary>
		public void KeyExit()
		{

			try
			{
				Close();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		/// <summary>
		/// Called only from RowEnter, with the index of the row just entered.
		/// </summary>
		private void DisplayNotes(int pRowIndex)
		{
			try
			{
				// Notes come from the bound notes cell of the row just entered.
				txtNotes.Text = Convert.ToString(GrdMessier2.Rows[pRowIndex].Cells["notes"].Value);
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Recomputes the chart for the entered row and the picker date, then shows the row's image
		/// and notes. Also replayed by dtpDateLocal_ValueChanged.
		/// </summary>
		private void GrdMessier2_RowEnter(object sender, DataGridViewCellEventArgs e)
		{
			double raSng, decSng;
			// Every exception ends this handler silently with no message. That includes a null
			// graph before Load creates it and a null cell value.
			try
			{
				// The DST flag goes into the calculation as 0 or 1, not as a bool.
				Int16 isDST = 0;
				// The DST flag is taken for the date in the picker, not for today.
				if (globalSettings.UserTZInfo.IsDaylightSavingTime(dtpDateLocal.Value))
				{
					isDST = 1;
				}
				// ASSUMPTION - EMPTY CONSTELLATION CODE AT OBJECT LEVEL MEANS EMPTY HEADER ROW AT THE BOTTOM OF THE SEARCH RESULTS

				if (!string.IsNullOrEmpty(GrdMessier2.Rows[e.RowIndex].Cells["ConstCode"].Value.ToString()))
				{
					// ra/dec come from the hidden numeric columns, not from the formatted RA/Dec
					// strings.
					raSng = Convert.ToDouble(GrdMessier2.Rows[e.RowIndex].Cells["ra"].Value);
					// These raw values are the same hidden cells that the Add-to-list handler
					// reads.
					decSng = Convert.ToDouble(GrdMessier2.Rows[e.RowIndex].Cells["dec"].Value);
					// Argument order here is latitude, then longitude. SunRiseSet takes them the
					// other way round.
					_altAzarray = altAzData.GetRADec12to12AltAz(dtpDateLocal.Value, raSng, decSng, globalSettings.UserTZ.TotalHours, isDST, globalSettings.UserLatitude, globalSettings.UserLongitude);
					// Swapping the array in replaces the points the graph plots on its next draw.
					_drawAltAzGraph.PlotXYPoints = _altAzarray;
					// For example "Altitude & Azimuth for M31 on " followed by the picker date in
					// long form.
					_drawAltAzGraph.Title = "Altitude & Azimuth for M" + GrdMessier2.Rows[e.RowIndex].Cells["nbr"].Value.ToString() + " on " + dtpDateLocal.Value.ToLongDateString();
				}
				// Redrawn for every row. On a row with no constellation code the previous points
				// and title are kept and only the sun times can change.
				_drawAltAzGraph.DrawAltAzChart(sun.RiseDblHorizon, sun.SetDblHorizon, false, false, false, false);
				// The constellation check is repeated, so image and notes update only for real
				// object rows.
				if (!string.IsNullOrEmpty(GrdMessier2.Rows[e.RowIndex].Cells["ConstCode"].Value.ToString()))
				{
					// The number cell text, such as "31", is the key for the image lookup.
					string nbr = GrdMessier2.Rows[e.RowIndex].Cells["nbr"].Value.ToString();
					displayImage(nbr);
					DisplayNotes(e.RowIndex);
				}
				// Row selection is forced so SelectedCells, read by CmdAddToObsList, follows the
				// entered row.
				GrdMessier2.Rows[e.RowIndex].Selected = true;
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// Computes sun rise and set for the given local date into the shared Sun object, then
		/// shows them as hh:mm.
		/// </summary>
		private void ShowSunRiseSet(DateTime pDate)
		{
			// Set to 1 when the user's time zone is in daylight saving on pDate.
			Int16 isDST = 0;
			try
			{
				if (globalSettings.UserTZInfo.IsDaylightSavingTime(pDate))
				{
					isDST = 1;
				}
				// Longitude is passed before latitude here, the reverse of GetRADec12to12AltAz.
				sun.SunRiseSet(pDate, isDST, globalSettings.UserTZ.TotalHours, globalSettings.UserLongitude, globalSettings.UserLatitude);
				// "{0:00}" pads each part to two digits under the invariant culture, so 6 h 5 min
				// shows as "06:05".
				f_sun_rise.Text = String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0:00}", sun.RiseHrsHorizon) + ":" + String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0:00}", sun.RiseMinsHorizon);
				// The set time uses the same two-digit hh:mm format as the rise time.
				f_sun_set.Text = String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0:00}", sun.SetHrsHorizon) + ":" + String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0:00}", sun.SetMinsHorizon);
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void GrdMessier2_CellContentClick(object sender, DataGridViewCellEventArgs e)
		{
		}

		/// <summary>
		/// Moves the picker back one day. The chart follows through ValueChanged.
		/// </summary>
		private void btnDayMinusOne_Click(object sender, EventArgs e)
		{

			try
			{
				// Setting Value raises ValueChanged, which recomputes the sun times. Stepping past
				// the picker's date limits throws and is reported.
				dtpDateLocal.Value = dtpDateLocal.Value.AddDays(-1);
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void btnDayPlusOne_Click(object sender, EventArgs e)
		{

			try
			{
				// Forward one day, for example from 14 March to 15 March. Month and year rollover
				// come from DateTime.AddDays.
				dtpDateLocal.Value = dtpDateLocal.Value.AddDays(1);
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Order matters: the sun times must be updated before RowEnter redraws the chart, since
		/// the redraw reads them.
		/// </summary>
		private void dtpDateLocal_ValueChanged(object sender, EventArgs e)
		{
			try
			{
				// The sun times, then the chart and its title, are redrawn for the new date.
				ShowSunRiseSet(dtpDateLocal.Value);
				GrdMessier2.Focus();
				// Changing the date does not raise RowEnter, so it is called by hand. Only
				// RowIndex is read, and the column index 0 is not used.
				if (GrdMessier2.CurrentRow != null) GrdMessier2_RowEnter(GrdMessier2, new DataGridViewCellEventArgs(0, GrdMessier2.CurrentRow.Index));
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Copies the selected row into the shared currentDSOobject and appends it to the
		/// observation list file, then confirms with the object number.
		/// </summary>
		private void CmdAddToObsList_Click(object sender, EventArgs e)
		{
			try
			{
				// Uses the first selected cell's row. With no selection this throws and the error
				// is reported.
				int RowIndex = GrdMessier2.SelectedCells[0].RowIndex;
				// Fields are read through the row's named cells, including the hidden ra, dec and
				// notes columns.
				DataGridViewRow currRow = GrdMessier2.Rows[RowIndex];
				// currentDSOobject is filled field by field and then written out by
				// AddCurrentObjectToObsListXMLFile. Every field must be set before that call.
				currentDSOobject.chartCatalogueType = RalroMex.ChartObjectsDataSets.CatalogueType.Messier;
				// Convert.ToString gives an empty string for a null cell value, so missing fields
				// become empty strings rather than errors.
				currentDSOobject.nbr = Convert.ToString(currRow.Cells["nbr"].Value);
				currentDSOobject.commonName = Convert.ToString(currRow.Cells["name"].Value);
				currentDSOobject.chartObjectType = Convert.ToString(currRow.Cells["type"].Value);
				currentDSOobject.size = Convert.ToString(currRow.Cells["size"].Value);
				currentDSOobject.mag = Convert.ToString(currRow.Cells["magV"].Value);
				currentDSOobject.constCode = Convert.ToString(currRow.Cells["ConstCode"].Value);
				// raStr and decStr are filled through the ref parameters from the numeric ra/dec.
				xmlh.setRADecStrValues(Convert.ToDouble(currRow.Cells["ra"].Value), Convert.ToDouble(currRow.Cells["dec"].Value), ref currentDSOobject.raStr, ref currentDSOobject.decStr);
				// The numeric RA/Dec are stored as well as the strings derived from them a line
				// earlier.
				currentDSOobject.raDouble = Convert.ToDouble(currRow.Cells["ra"].Value);
				currentDSOobject.decDouble = Convert.ToDouble(currRow.Cells["dec"].Value);
				currentDSOobject.fullDescription = Convert.ToString(currRow.Cells["notes"].Value);
				// Writes whatever currentDSOobject holds at this point, so it must come after
				// every field assignment.
				xmlh.AddCurrentObjectToObsListXMLFile();
				// Shown only when the write call returns without throwing, for example "M31 added
				// to the observation list".
				AwbMsg.MsgOK("M" + currentDSOobject.nbr + " added to the observation list", "");
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}


		#endregion
		private void f_find_type_TextChanged(object sender, EventArgs e)
		{

		}

		private void f_find_nbr_TextChanged(object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Subscribed to Load in InitializeComponent and does nothing. All start-up work is in
		/// frmMessier_Load.
		/// </summary>
		private void frmMessier_Load_1(object sender, EventArgs e)
		{

		}

		/// <summary>
		/// Draws the sort glyph into the header cells of the sortable columns. All other cells are
		/// painted by the grid.
		/// </summary>
		private void _GrdMessier2_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
		{
			// Indices 0 to 6 are the first seven columns PopulateGrid adds, the same ones the
			// header-click switch sorts on. Keep the two in step if the column order changes.
			if (e.ColumnIndex == 0 | e.ColumnIndex == 1 | e.ColumnIndex == 2 | e.ColumnIndex == 3 | e.ColumnIndex == 4 | e.ColumnIndex == 5 | e.ColumnIndex == 6)
			{

				// RowIndex -1 is the column header row. Data cells are left to the grid.
				if ((e.RowIndex == -1))
				{
					// x,y positions
					System.Drawing.Rectangle srcRect = new System.Drawing.Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, 8, 12);
					// width,height
					System.Drawing.Rectangle destRect = new System.Drawing.Rectangle(8, 12, 8, 12);
					// Paint the normal header background and text first, then overlay the glyph.
					e.PaintBackground(e.CellBounds, true);
					// PaintContent draws the header text, so the glyph is drawn over a complete
					// header.
					e.PaintContent(e.CellBounds);
					// This DrawImage overload takes the destination first. srcRect is where the
					// glyph lands: 17 px in from the cell's right edge, y 10, 8x12. destRect
					// selects the 8x12 block at (8,12) of the glyph bitmap.
					e.Graphics.DrawImage(ColumnSortIcon, srcRect, destRect, GraphicsUnit.Pixel);
					// Handled stops the grid from repainting the header over the glyph.
					e.Handled = true;
					// Returns here so the Handled = false below does not undo the custom paint.
					return;
				}
			}
			// Data cells and the headers of the non-sortable columns get default painting.
			e.Handled = false;
		}

		/// <summary>
		/// Re-queries the list sorted on the clicked column while keeping the current filter text.
		/// </summary>
		private void _GrdMessier2_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
		{
			try
			{
				// Column Name, not HeaderText, is the switch key. Size, NGC, Notes and the hidden
				// columns have no case, so clicking them does nothing.
				string columnHeader = _GrdMessier2.Columns[e.ColumnIndex].Name.ToString();
				switch (columnHeader)
				{
					case "nbr":
						// Clicking the column sorted last flips ASC/DESC; clicking a different
						// column starts at ASC. The current filter fields are passed through, so a
						// filtered list stays filtered.
						sortDirection = lastColumnSorted == "nbr" ? (sortDirection == "ASC" ? sortDirection = "DESC" : sortDirection = "ASC") : sortDirection = "ASC";
						PopulateGrid(f_find_nbr.Text, f_find_const.Text, f_find_type.Text, "nbr", sortDirection);
						break;
					case "type":
						// Example: after Load the last key is "nbr". A first click on Type gives
						// ASC and makes "type" the last key, a second gives DESC, a third ASC
						// again. Clicking Name then restarts at ASC.
						sortDirection = lastColumnSorted == "type" ? (sortDirection == "ASC" ? sortDirection = "DESC" : sortDirection = "ASC") : sortDirection = "ASC";
						PopulateGrid(f_find_nbr.Text, f_find_const.Text, f_find_type.Text, "type", sortDirection);
						break;
					case "name":
						sortDirection = lastColumnSorted == "name" ? (sortDirection == "ASC" ? sortDirection = "DESC" : sortDirection = "ASC") : sortDirection = "ASC";
						PopulateGrid(f_find_nbr.Text, f_find_const.Text, f_find_type.Text, "name", sortDirection);
						break;
					case "ConstCode":
						sortDirection = lastColumnSorted == "ConstCode" ? (sortDirection == "ASC" ? sortDirection = "DESC" : sortDirection = "ASC") : sortDirection = "ASC";
						PopulateGrid(f_find_nbr.Text, f_find_const.Text, f_find_type.Text, "ConstCode", sortDirection);
						break;
					case "raStr":
						// The RA and Dec headers sort on the numeric "ra"/"dec" keys, not on their
						// display strings. PopulateGrid stores that key in lastColumnSorted, so
						// the comparison must use "ra", or the direction would never toggle.
						sortDirection = lastColumnSorted == "ra" ? (sortDirection == "ASC" ? sortDirection = "DESC" : sortDirection = "ASC") : sortDirection = "ASC";
						// The RA header sorts by the numeric "ra" key, so ordering follows the raw
						// values rather than the display text.
						PopulateGrid(f_find_nbr.Text, f_find_const.Text, f_find_type.Text, "ra", sortDirection);
						break;
					case "decStr":
						sortDirection = lastColumnSorted == "dec" ? (sortDirection == "ASC" ? sortDirection = "DESC" : sortDirection = "ASC") : sortDirection = "ASC";
						PopulateGrid(f_find_nbr.Text, f_find_const.Text, f_find_type.Text, "dec", sortDirection);
						break;
					case "magV":
						sortDirection = lastColumnSorted == "magV" ? (sortDirection == "ASC" ? sortDirection = "DESC" : sortDirection = "ASC") : sortDirection = "ASC";
						// Magnitude sorts by the magV key, which is also the name of that column's
						// bound property.
						PopulateGrid(f_find_nbr.Text, f_find_const.Text, f_find_type.Text, "magV", sortDirection);
						break;
				}


			}
			catch (Exception ex)
			{
				// A failure in PopulateGrid is reported inside PopulateGrid itself. This handler
				// reports failures from the lookup and the switch.
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

	}
}
