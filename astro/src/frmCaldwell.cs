/*
 * Lists the Caldwell objects in a grid, lets the user filter and sort them, and shows the image,
 * notes and an altitude/azimuth chart for the row that is entered. The search boxes filter
 * keystrokes as they are typed, are validated when focus leaves them, and are checked again when
 * Find is pressed. Both Find and the header clicks go through PopulateGrid, which rebuilds the
 * columns and binds the filtered, sorted list from the data access layer. The date picker updates
 * the shared Sun instance with that day's sunrise and sunset. RowEnter combines those times with
 * the row's RA and Dec to compute and draw the chart, so Load must build the graph before the grid
 * is first bound. Adding to the observation list copies the selected row into the shared
 * currentDSOobject and writes it out.
 */
using RalroMex;
using ObneFen;
using EvroRio;
using astro.My;
using astro.My.Resources;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace astro
{
  public class frmCaldwell : Form
  {
    /// <summary>
    /// Shared state between ShowSunRiseSet, which fills it for a date, and the chart calls in Load
    /// and RowEnter, which read RiseDblHorizon and SetDblHorizon from it. Those values match the
    /// picker only after ShowSunRiseSet has run for the picker's current value.
    /// </summary>
    private readonly Sun sun = new Sun();
    /// <summary>
    /// This holds plot data for the current object. It is replaced on each RowEnter that has a
    /// constellation code.
    /// </summary>
    private Array _altAzarray = Array.CreateInstance(typeof (float), 24, 3);
    /// <summary>
    /// Created first in InitializeComponent so the tooltip can be built with it. Dispose releases
    /// it.
    /// </summary>
    private IContainer components;
    /// <summary>
    /// Backing fields for the control properties below. InitializeComponent assigns these fields
    /// directly and not through the properties, so the setters' detach/attach logic does not run
    /// during construction. InitializeComponent attaches each handler itself with +=, and each one
    /// is subscribed once.
    /// </summary>
    private Button _b_clear;
    private GroupBox _Frame4;
    private TextBox _txtNotes;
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
    private TextBox _f_sun_set;
    private TextBox _f_sun_rise;
    private DataGridView _GrdCaldwell2;
    private PictureBox _altAzGraph;
    private GroupBox _Frame2;
    private Button _btnDayMinusOne;
    private Button _btnDayPlusOne;
    private DateTimePicker _dtpDateLocal;
    private Button _CmdAddToObsList;
    private ToolTip _ToolTip1;
    /// <summary>
    /// Produces the 12-to-12 altitude/azimuth table for one RA/Dec, date, time zone and location.
    /// RowEnter stores its result in _altAzarray.
    /// </summary>
    private readonly AltAzData altAzData = new AltAzData();
    private readonly Calculatiions calc = new Calculatiions();
    /// <summary>
    /// PopulateGrid calls initReadOnlyDataViewGrid on this each time, between detaching the data
    /// source and re-adding the columns.
    /// </summary>
    private readonly BasDataGridUtils dataGrid = new BasDataGridUtils();
    /// <summary>
    /// Used only by CmdAddToObsList, to format the RA/Dec strings and to append the current object
    /// to the observation list file.
    /// </summary>
    private readonly XMLHelper xmlh = new XMLHelper();
    private readonly DataAccessLayer dal = new DataAccessLayer();
    /// <summary>
    /// Converted to a bitmap once, when the form is constructed, and reused by every header paint.
    /// CellPainting copies only an 8x12 region of it.
    /// </summary>
    private readonly Image ColumnSortIcon = Resources.columnSort.ToBitmap();
    /// <summary>
    /// PopulateGrid writes the sort column here. Load's call with defaults stores "nbr", so after
    /// Load a first click on the No. header flips ASC to DESC, while a first click on any other
    /// sortable header starts at ASC.
    /// </summary>
    private string lastColumnSorted = string.Empty;
    /// <summary>
    /// Only "ASC" or "DESC" is ever stored here. The header click handler flips between the two.
    /// </summary>
    private string sortDirection = "ASC";
    /// <summary>
    /// Null until Load constructs it. RowEnter and the date change path both dereference it, so a
    /// row entered before that point would fail inside RowEnter's empty catch and draw nothing.
    /// </summary>
    private AltAzGraph _drawAltAzGraph;

    /// <summary>
    /// Builds the controls, then hooks the closing and loading handlers. InitializeComponent
    /// already attached frmCaldwell_Load_1 to Load, so that empty handler runs before
    /// frmCaldwell_Load.
    /// </summary>
    public frmCaldwell()
    {
      this.InitializeComponent();
      // Load and FormClosed are attached after InitializeComponent, so both handlers find every
      // control already created.
      this.FormClosed += new FormClosedEventHandler(this.frmCaldwell_FormClosed);
      this.Load += new EventHandler(this.frmCaldwell_Load);
    }

    [DebuggerNonUserCode]
    protected override void Dispose(bool disposing)
    {
      // components owns the ToolTip, so disposing it releases the tooltip with the form.
      if (disposing)
      {
        // The field is read into a local, so the null check and the Dispose call act on the same
        // reference.
        IContainer components = this.components;
        if ((components != null))
          components.Dispose();
      }
      base.Dispose(disposing);
    }

    /// <summary>
    /// Each accessor locks the form instance. The setter detaches the handler from the old control
    /// and attaches it to the new one. A freshly created delegate still removes the earlier one
    /// because delegates compare equal by target and method.
    /// </summary>
    internal virtual Button b_clear
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._b_clear;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.b_clear_Click);
        if (this._b_clear != null)
          this._b_clear.Click -= eventHandler;
        this._b_clear = value;
        if (this._b_clear == null)
          return;
        this._b_clear.Click += eventHandler;
      }
    }

    /// <summary>
    /// Plain accessor with no event wiring. The other group boxes, labels, picture boxes, sun time
    /// boxes and the tooltip follow the same pattern.
    /// </summary>
    internal virtual GroupBox Frame4
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._Frame4;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._Frame4 = value;
      }
    }

    /// <summary>
    /// Moves only the Enter handler, whose body is empty, from the old box to the new one.
    /// </summary>
    internal virtual TextBox txtNotes
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._txtNotes;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.txtNotes_Enter);
        if (this._txtNotes != null)
          this._txtNotes.Enter -= eventHandler;
        this._txtNotes = value;
        if (this._txtNotes == null)
          return;
        this._txtNotes.Enter += eventHandler;
      }
    }

    internal virtual GroupBox Frame1
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._Frame1;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._Frame1 = value;
      }
    }

    internal virtual Button b_type_lov
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._b_type_lov;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.b_type_lov_Click);
        if (this._b_type_lov != null)
          this._b_type_lov.Click -= eventHandler;
        this._b_type_lov = value;
        if (this._b_type_lov == null)
          return;
        this._b_type_lov.Click += eventHandler;
      }
    }

    /// <summary>
    /// All three handlers move together, so a replacement type box keeps the alpha-only keystroke
    /// filter, the Validating check and the Enter hook.
    /// </summary>
    internal virtual TextBox f_find_type
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._f_find_type;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.f_find_type_Enter);
        KeyPressEventHandler pressEventHandler = new KeyPressEventHandler(this.f_find_type_KeyPress);
        CancelEventHandler cancelEventHandler = new CancelEventHandler(this.f_find_type_Validating);
        if (this._f_find_type != null)
        {
          this._f_find_type.Enter -= eventHandler;
          this._f_find_type.KeyPress -= pressEventHandler;
          this._f_find_type.Validating -= cancelEventHandler;
        }
        this._f_find_type = value;
        if (this._f_find_type == null)
          return;
        this._f_find_type.Enter += eventHandler;
        this._f_find_type.KeyPress += pressEventHandler;
        this._f_find_type.Validating += cancelEventHandler;
      }
    }

    internal virtual Button CmdFind
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._CmdFind;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.CmdFind_Click);
        if (this._CmdFind != null)
          this._CmdFind.Click -= eventHandler;
        this._CmdFind = value;
        if (this._CmdFind == null)
          return;
        this._CmdFind.Click += eventHandler;
      }
    }

    internal virtual Button b_const_lov
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._b_const_lov;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.b_const_lov_Click);
        if (this._b_const_lov != null)
          this._b_const_lov.Click -= eventHandler;
        this._b_const_lov = value;
        if (this._b_const_lov == null)
          return;
        this._b_const_lov.Click += eventHandler;
      }
    }

    /// <summary>
    /// Same three-handler move as the type box. It keeps the constellation box's letter filter and
    /// its code check on leaving.
    /// </summary>
    internal virtual TextBox f_find_const
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._f_find_const;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.f_find_const_Enter);
        CancelEventHandler cancelEventHandler = new CancelEventHandler(this.f_find_const_Validating);
        KeyPressEventHandler pressEventHandler = new KeyPressEventHandler(this.f_find_const_KeyPress);
        if (this._f_find_const != null)
        {
          this._f_find_const.Enter -= eventHandler;
          this._f_find_const.Validating -= cancelEventHandler;
          this._f_find_const.KeyPress -= pressEventHandler;
        }
        this._f_find_const = value;
        if (this._f_find_const == null)
          return;
        this._f_find_const.Enter += eventHandler;
        this._f_find_const.Validating += cancelEventHandler;
        this._f_find_const.KeyPress += pressEventHandler;
      }
    }

    /// <summary>
    /// Moves the digit-only filter and the 1..109 range check together with the number box.
    /// </summary>
    internal virtual TextBox f_find_nbr
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._f_find_nbr;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.f_find_nbr_Enter);
        KeyPressEventHandler pressEventHandler = new KeyPressEventHandler(this.f_find_nbr_KeyPress);
        CancelEventHandler cancelEventHandler = new CancelEventHandler(this.f_find_nbr_Validating);
        if (this._f_find_nbr != null)
        {
          this._f_find_nbr.Enter -= eventHandler;
          this._f_find_nbr.KeyPress -= pressEventHandler;
          this._f_find_nbr.Validating -= cancelEventHandler;
        }
        this._f_find_nbr = value;
        if (this._f_find_nbr == null)
          return;
        this._f_find_nbr.Enter += eventHandler;
        this._f_find_nbr.KeyPress += pressEventHandler;
        this._f_find_nbr.Validating += cancelEventHandler;
      }
    }

    internal virtual Label Label5
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._Label5;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._Label5 = value;
      }
    }

    internal virtual Label Label2
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._Label2;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._Label2 = value;
      }
    }

    internal virtual Label Label1
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._Label1;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._Label1 = value;
      }
    }

    internal virtual GroupBox Frame3
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._Frame3;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._Frame3 = value;
      }
    }

    internal virtual PictureBox f_picture_std
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._f_picture_std;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._f_picture_std = value;
      }
    }

    internal virtual GroupBox FrameTime
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._FrameTime;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._FrameTime = value;
      }
    }

    internal virtual TextBox f_sun_set
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._f_sun_set;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._f_sun_set = value;
      }
    }

    internal virtual TextBox f_sun_rise
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._f_sun_rise;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._f_sun_rise = value;
      }
    }

    /// <summary>
    /// Only RowEnter and CellContentClick follow the grid through this setter. CellPainting and
    /// ColumnHeaderMouseClick are attached to the original grid in InitializeComponent, and the
    /// sort icon and header sorting depend on those two handlers.
    /// </summary>
    internal virtual DataGridView GrdCaldwell2
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._GrdCaldwell2;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        DataGridViewCellEventHandler cellEventHandler1 = new DataGridViewCellEventHandler(this.GrdCaldwell2_RowEnter);
        DataGridViewCellEventHandler cellEventHandler2 = new DataGridViewCellEventHandler(this.GrdCaldwell2_CellContentClick);
        if (this._GrdCaldwell2 != null)
        {
          this._GrdCaldwell2.RowEnter -= cellEventHandler1;
          this._GrdCaldwell2.CellContentClick -= cellEventHandler2;
        }
        this._GrdCaldwell2 = value;
        if (this._GrdCaldwell2 == null)
          return;
        this._GrdCaldwell2.RowEnter += cellEventHandler1;
        this._GrdCaldwell2.CellContentClick += cellEventHandler2;
      }
    }

    internal virtual PictureBox altAzGraph
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._altAzGraph;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._altAzGraph = value;
      }
    }

    internal virtual GroupBox Frame2
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._Frame2;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._Frame2 = value;
      }
    }

    internal virtual Button btnDayMinusOne
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._btnDayMinusOne;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.btnDayMinusOne_Click);
        if (this._btnDayMinusOne != null)
          this._btnDayMinusOne.Click -= eventHandler;
        this._btnDayMinusOne = value;
        if (this._btnDayMinusOne == null)
          return;
        this._btnDayMinusOne.Click += eventHandler;
      }
    }

    internal virtual Button btnDayPlusOne
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._btnDayPlusOne;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.btnDayPlusOne_Click);
        if (this._btnDayPlusOne != null)
          this._btnDayPlusOne.Click -= eventHandler;
        this._btnDayPlusOne = value;
        if (this._btnDayPlusOne == null)
          return;
        this._btnDayPlusOne.Click += eventHandler;
      }
    }

    /// <summary>
    /// ValueChanged moves with the picker, so the sun times and the chart follow whichever picker
    /// is assigned.
    /// </summary>
    internal virtual DateTimePicker dtpDateLocal
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._dtpDateLocal;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.dtpDateLocal_ValueChanged);
        if (this._dtpDateLocal != null)
          this._dtpDateLocal.ValueChanged -= eventHandler;
        this._dtpDateLocal = value;
        if (this._dtpDateLocal == null)
          return;
        this._dtpDateLocal.ValueChanged += eventHandler;
      }
    }

    /// <summary>
    /// Moves the add-to-list Click handler to the new button. It reads the grid's selected cell
    /// when clicked.
    /// </summary>
    internal virtual Button CmdAddToObsList
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._CmdAddToObsList;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        EventHandler eventHandler = new EventHandler(this.CmdAddToObsList_Click);
        if (this._CmdAddToObsList != null)
          this._CmdAddToObsList.Click -= eventHandler;
        this._CmdAddToObsList = value;
        if (this._CmdAddToObsList == null)
          return;
        this._CmdAddToObsList.Click += eventHandler;
      }
    }

    internal virtual ToolTip ToolTip1
    {
      [MethodImpl(MethodImplOptions.Synchronized)] get
      {
        return this._ToolTip1;
      }
      [MethodImpl(MethodImplOptions.Synchronized)] set
      {
        this._ToolTip1 = value;
      }
    }

    /// <summary>
    /// Creates every control, sets the layout and wires the handlers, with layout suspended until
    /// the end. All three search boxes have MaxLength 3. The type and constellation boxes
    /// upper-case what is typed, and the sun time and notes boxes are read-only.
    /// </summary>
    [DebuggerStepThrough]
    private void InitializeComponent()
    {
      this.components = new Container();
      ComponentResourceManager componentResourceManager = new ComponentResourceManager(typeof (frmCaldwell));
      this._b_clear = new Button();
      this._Frame4 = new GroupBox();
      this._txtNotes = new TextBox();
      this._Frame1 = new GroupBox();
      this._b_type_lov = new Button();
      this._f_find_type = new TextBox();
      this._CmdFind = new Button();
      this._b_const_lov = new Button();
      this._f_find_const = new TextBox();
      this._f_find_nbr = new TextBox();
      this._Label5 = new Label();
      this._Label2 = new Label();
      this._Label1 = new Label();
      this._Frame3 = new GroupBox();
      this._CmdAddToObsList = new Button();
      this._f_picture_std = new PictureBox();
      this._GrdCaldwell2 = new DataGridView();
      this._FrameTime = new GroupBox();
      this._f_sun_set = new TextBox();
      this._f_sun_rise = new TextBox();
      this._ToolTip1 = new ToolTip(this.components);
      this._altAzGraph = new PictureBox();
      this._Frame2 = new GroupBox();
      this._btnDayMinusOne = new Button();
      this._btnDayPlusOne = new Button();
      this._dtpDateLocal = new DateTimePicker();
      this._Frame4.SuspendLayout();
      this._Frame1.SuspendLayout();
      this._Frame3.SuspendLayout();
      ((ISupportInitialize) this._f_picture_std).BeginInit();
      ((ISupportInitialize) this._GrdCaldwell2).BeginInit();
      this._FrameTime.SuspendLayout();
      ((ISupportInitialize) this._altAzGraph).BeginInit();
      this._Frame2.SuspendLayout();
      this.SuspendLayout();
      this._b_clear.BackColor = SystemColors.Control;
      this._b_clear.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._b_clear.ForeColor = SystemColors.ControlText;
      this._b_clear.Location = new Point(777, 17);
      this._b_clear.Name = "_b_clear";
      this._b_clear.Size = new Size(71, 30);
      this._b_clear.TabIndex = 36;
      this._b_clear.TabStop = false;
      this._b_clear.Text = "Reset";
      this._ToolTip1.SetToolTip(this._b_clear, "Clear all fields for a new search");
      this._b_clear.UseVisualStyleBackColor = false;
      this._b_clear.Click += new EventHandler(this.b_clear_Click);
      this._Frame4.BackColor = SystemColors.Control;
      this._Frame4.Controls.Add(this._txtNotes);
      this._Frame4.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._Frame4.ForeColor = SystemColors.ControlText;
      this._Frame4.Location = new Point(5, 304);
      this._Frame4.Name = "_Frame4";
      this._Frame4.Size = new Size(842, 67);
      this._Frame4.TabIndex = 16;
      this._Frame4.TabStop = false;
      this._Frame4.Text = "Full Description";
      this._txtNotes.BackColor = SystemColors.Control;
      this._txtNotes.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._txtNotes.ForeColor = SystemColors.WindowText;
      this._txtNotes.Location = new Point(9, 17);
      this._txtNotes.Multiline = true;
      this._txtNotes.Name = "_txtNotes";
      this._txtNotes.ReadOnly = true;
      this._txtNotes.Size = new Size(827, 42);
      this._txtNotes.TabIndex = 5;
      this._txtNotes.TabStop = false;
      this._txtNotes.Enter += new EventHandler(this.txtNotes_Enter);
      this._Frame1.BackColor = SystemColors.Control;
      this._Frame1.Controls.Add(this._b_type_lov);
      this._Frame1.Controls.Add(this._f_find_type);
      this._Frame1.Controls.Add(this._CmdFind);
      this._Frame1.Controls.Add(this._b_const_lov);
      this._Frame1.Controls.Add(this._f_find_const);
      this._Frame1.Controls.Add(this._f_find_nbr);
      this._Frame1.Controls.Add(this._Label5);
      this._Frame1.Controls.Add(this._Label2);
      this._Frame1.Controls.Add(this._Label1);
      this._Frame1.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._Frame1.ForeColor = SystemColors.ControlText;
      this._Frame1.Location = new Point(5, 4);
      this._Frame1.Name = "_Frame1";
      this._Frame1.Size = new Size(406, 47);
      this._Frame1.TabIndex = 9;
      this._Frame1.TabStop = false;
      this._Frame1.Text = "Search Criteria";
      this._b_type_lov.BackColor = SystemColors.Control;
      this._b_type_lov.ForeColor = SystemColors.ControlText;
      this._b_type_lov.Image = (Image) componentResourceManager.GetObject("_b_type_lov.Image");
      this._b_type_lov.Location = new Point(173, 16);
      this._b_type_lov.Name = "_b_type_lov";
      this._b_type_lov.Size = new Size(22, 22);
      this._b_type_lov.TabIndex = 27;
      this._b_type_lov.TabStop = false;
      this._ToolTip1.SetToolTip(this._b_type_lov, "Show pick list of all object types");
      this._b_type_lov.UseVisualStyleBackColor = false;
      this._b_type_lov.Click += new EventHandler(this.b_type_lov_Click);
      this._f_find_type.BackColor = SystemColors.Window;
      this._f_find_type.CharacterCasing = CharacterCasing.Upper;
      this._f_find_type.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._f_find_type.ForeColor = SystemColors.WindowText;
      this._f_find_type.Location = new Point(130, 16);
      this._f_find_type.MaxLength = 3;
      this._f_find_type.Name = "_f_find_type";
      this._f_find_type.Size = new Size(40, 22);
      this._f_find_type.TabIndex = 1;
      this._ToolTip1.SetToolTip(this._f_find_type, "Enter an Object type for query");
      this._f_find_type.Enter += new EventHandler(this.f_find_type_Enter);
      this._f_find_type.KeyPress += new KeyPressEventHandler(this.f_find_type_KeyPress);
      this._f_find_type.Validating += new CancelEventHandler(this.f_find_type_Validating);
      this._CmdFind.BackColor = SystemColors.Control;
      this._CmdFind.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._CmdFind.ForeColor = SystemColors.ControlText;
      this._CmdFind.Location = new Point(327, 13);
      this._CmdFind.Name = "_CmdFind";
      this._CmdFind.Size = new Size(71, 30);
      this._CmdFind.TabIndex = 11;
      this._CmdFind.TabStop = false;
      this._CmdFind.Text = "&Find";
      this._ToolTip1.SetToolTip(this._CmdFind, "Execute query");
      this._CmdFind.UseVisualStyleBackColor = false;
      this._CmdFind.Click += new EventHandler(this.CmdFind_Click);
      this._b_const_lov.BackColor = SystemColors.Control;
      this._b_const_lov.ForeColor = SystemColors.ControlText;
      this._b_const_lov.Image = (Image) componentResourceManager.GetObject("_b_const_lov.Image");
      this._b_const_lov.Location = new Point(297, 16);
      this._b_const_lov.Name = "_b_const_lov";
      this._b_const_lov.Size = new Size(22, 22);
      this._b_const_lov.TabIndex = 10;
      this._b_const_lov.TabStop = false;
      this._ToolTip1.SetToolTip(this._b_const_lov, "Show pick list of all Constellation Codes");
      this._b_const_lov.UseVisualStyleBackColor = false;
      this._b_const_lov.Click += new EventHandler(this.b_const_lov_Click);
      this._f_find_const.BackColor = SystemColors.Window;
      this._f_find_const.CharacterCasing = CharacterCasing.Upper;
      this._f_find_const.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._f_find_const.ForeColor = SystemColors.WindowText;
      this._f_find_const.Location = new Point(253, 16);
      this._f_find_const.MaxLength = 3;
      this._f_find_const.Name = "_f_find_const";
      this._f_find_const.Size = new Size(40, 22);
      this._f_find_const.TabIndex = 2;
      this._ToolTip1.SetToolTip(this._f_find_const, "Enter a constellation code for query");
      this._f_find_const.Enter += new EventHandler(this.f_find_const_Enter);
      this._f_find_const.KeyPress += new KeyPressEventHandler(this.f_find_const_KeyPress);
      this._f_find_const.Validating += new CancelEventHandler(this.f_find_const_Validating);
      this._f_find_nbr.BackColor = SystemColors.Window;
      this._f_find_nbr.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._f_find_nbr.ForeColor = SystemColors.WindowText;
      this._f_find_nbr.Location = new Point(46, 16);
      this._f_find_nbr.MaxLength = 3;
      this._f_find_nbr.Name = "_f_find_nbr";
      this._f_find_nbr.Size = new Size(31, 22);
      this._f_find_nbr.TabIndex = 0;
      this._ToolTip1.SetToolTip(this._f_find_nbr, "Enter a M No. for query");
      this._f_find_nbr.Enter += new EventHandler(this.f_find_nbr_Enter);
      this._f_find_nbr.KeyPress += new KeyPressEventHandler(this.f_find_nbr_KeyPress);
      this._f_find_nbr.Validating += new CancelEventHandler(this.f_find_nbr_Validating);
      this._Label5.BackColor = SystemColors.Control;
      this._Label5.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._Label5.ForeColor = SystemColors.ControlText;
      this._Label5.Location = new Point(89, 18);
      this._Label5.Name = "_Label5";
      this._Label5.Size = new Size(46, 19);
      this._Label5.TabIndex = 25;
      this._Label5.Text = "Type:";
      this._Label2.BackColor = SystemColors.Control;
      this._Label2.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._Label2.ForeColor = SystemColors.ControlText;
      this._Label2.Location = new Point(207, 18);
      this._Label2.Name = "_Label2";
      this._Label2.Size = new Size(51, 20);
      this._Label2.TabIndex = 13;
      this._Label2.Text = "Const:";
      this._Label1.BackColor = SystemColors.Control;
      this._Label1.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._Label1.ForeColor = SystemColors.ControlText;
      this._Label1.Location = new Point(10, 18);
      this._Label1.Name = "_Label1";
      this._Label1.Size = new Size(36, 21);
      this._Label1.TabIndex = 12;
      this._Label1.Text = "Nbr:";
      this._Frame3.BackColor = SystemColors.Control;
      this._Frame3.Controls.Add(this._CmdAddToObsList);
      this._Frame3.Controls.Add(this._f_picture_std);
      this._Frame3.Controls.Add(this._GrdCaldwell2);
      this._Frame3.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._Frame3.ForeColor = SystemColors.ControlText;
      this._Frame3.Location = new Point(5, 55);
      this._Frame3.Name = "_Frame3";
      this._Frame3.Size = new Size(843, 246);
      this._Frame3.TabIndex = 8;
      this._Frame3.TabStop = false;
      this._Frame3.Text = "Objects";
      this._CmdAddToObsList.Location = new Point(690, 204);
      this._CmdAddToObsList.Name = "_CmdAddToObsList";
      this._CmdAddToObsList.Size = new Size(146, 23);
      this._CmdAddToObsList.TabIndex = 38;
      this._CmdAddToObsList.Text = "Add to obs list";
      this._CmdAddToObsList.UseVisualStyleBackColor = true;
      this._CmdAddToObsList.Click += new EventHandler(this.CmdAddToObsList_Click);
      this._f_picture_std.BackColor = SystemColors.Control;
      this._f_picture_std.BorderStyle = BorderStyle.Fixed3D;
      this._f_picture_std.ErrorImage = (Image) componentResourceManager.GetObject("_f_picture_std.ErrorImage");
      this._f_picture_std.Image = (Image) componentResourceManager.GetObject("_f_picture_std.Image");
      this._f_picture_std.Location = new Point(687, 16);
      this._f_picture_std.Name = "_f_picture_std";
      this._f_picture_std.Size = new Size(150, 182);
      this._f_picture_std.SizeMode = PictureBoxSizeMode.StretchImage;
      this._f_picture_std.TabIndex = 0;
      this._f_picture_std.TabStop = false;
      this._GrdCaldwell2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
      this._GrdCaldwell2.Location = new Point(11, 16);
      this._GrdCaldwell2.Name = "_GrdCaldwell2";
      this._GrdCaldwell2.Size = new Size(670, 225);
      this._GrdCaldwell2.TabIndex = 37;
      this._GrdCaldwell2.CellContentClick += new DataGridViewCellEventHandler(this.GrdCaldwell2_CellContentClick);
      this._GrdCaldwell2.CellPainting += new DataGridViewCellPaintingEventHandler(this._GrdCaldwell2_CellPainting);
      this._GrdCaldwell2.ColumnHeaderMouseClick += new DataGridViewCellMouseEventHandler(this._GrdCaldwell2_ColumnHeaderMouseClick);
      this._GrdCaldwell2.RowEnter += new DataGridViewCellEventHandler(this.GrdCaldwell2_RowEnter);
      this._FrameTime.BackColor = SystemColors.Control;
      this._FrameTime.Controls.Add(this._f_sun_set);
      this._FrameTime.Controls.Add(this._f_sun_rise);
      this._FrameTime.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this._FrameTime.ForeColor = SystemColors.ControlText;
      this._FrameTime.Location = new Point(654, 4);
      this._FrameTime.Name = "_FrameTime";
      this._FrameTime.Size = new Size(116, 47);
      this._FrameTime.TabIndex = 19;
      this._FrameTime.TabStop = false;
      this._FrameTime.Text = "Sun Set && Rise";
      this._f_sun_set.Location = new Point(57, 17);
      this._f_sun_set.Name = "_f_sun_set";
      this._f_sun_set.ReadOnly = true;
      this._f_sun_set.Size = new Size(49, 22);
      this._f_sun_set.TabIndex = 41;
      this._f_sun_set.TabStop = false;
      this._f_sun_rise.Location = new Point(10, 17);
      this._f_sun_rise.Name = "_f_sun_rise";
      this._f_sun_rise.ReadOnly = true;
      this._f_sun_rise.Size = new Size(41, 22);
      this._f_sun_rise.TabIndex = 40;
      this._f_sun_rise.TabStop = false;
      this._altAzGraph.Location = new Point(5, 377);
      this._altAzGraph.Name = "_altAzGraph";
      this._altAzGraph.Size = new Size(842, 225);
      this._altAzGraph.TabIndex = 38;
      this._altAzGraph.TabStop = false;
      this._Frame2.BackColor = SystemColors.Control;
      this._Frame2.Controls.Add(this._btnDayMinusOne);
      this._Frame2.Controls.Add(this._btnDayPlusOne);
      this._Frame2.Controls.Add(this._dtpDateLocal);
      this._Frame2.ForeColor = SystemColors.ControlText;
      this._Frame2.Location = new Point(418, 3);
      this._Frame2.Name = "_Frame2";
      this._Frame2.Size = new Size(232, 47);
      this._Frame2.TabIndex = 39;
      this._Frame2.TabStop = false;
      this._Frame2.Text = "Date";
      this._btnDayMinusOne.Location = new Point(175, 18);
      this._btnDayMinusOne.Name = "_btnDayMinusOne";
      this._btnDayMinusOne.Size = new Size(23, 23);
      this._btnDayMinusOne.TabIndex = 10;
      this._btnDayMinusOne.Text = "-";
      this._btnDayMinusOne.UseVisualStyleBackColor = true;
      this._btnDayMinusOne.Click += new EventHandler(this.btnDayMinusOne_Click);
      this._btnDayPlusOne.Location = new Point(199, 18);
      this._btnDayPlusOne.Name = "_btnDayPlusOne";
      this._btnDayPlusOne.Size = new Size(23, 23);
      this._btnDayPlusOne.TabIndex = 11;
      this._btnDayPlusOne.Text = "+";
      this._btnDayPlusOne.UseVisualStyleBackColor = true;
      this._btnDayPlusOne.Click += new EventHandler(this.btnDayPlusOne_Click);
      this._dtpDateLocal.Location = new Point(10, 18);
      this._dtpDateLocal.Name = "_dtpDateLocal";
      this._dtpDateLocal.Size = new Size(160, 22);
      this._dtpDateLocal.TabIndex = 8;
      this._dtpDateLocal.ValueChanged += new EventHandler(this.dtpDateLocal_ValueChanged);
      this.AutoScaleBaseSize = new Size(6, 15);
      this.BackColor = SystemColors.Control;
      this.ClientSize = new Size(857, 605);
      this.Controls.Add(this._Frame2);
      this.Controls.Add(this._altAzGraph);
      this.Controls.Add(this._b_clear);
      this.Controls.Add(this._Frame4);
      this.Controls.Add(this._Frame1);
      this.Controls.Add(this._Frame3);
      this.Controls.Add(this._FrameTime);
      this.Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
      this.ForeColor = SystemColors.ControlText;
      this.FormBorderStyle = FormBorderStyle.FixedSingle;
      this.Icon = (Icon) componentResourceManager.GetObject("$this.Icon");
      this.MaximizeBox = false;
      this.Name = nameof (frmCaldwell);
      this.StartPosition = FormStartPosition.Manual;
      this.Text = "Caldwell";
      this.Load += new EventHandler(this.frmCaldwell_Load_1);
      this._Frame4.ResumeLayout(false);
      this._Frame4.PerformLayout();
      this._Frame1.ResumeLayout(false);
      this._Frame1.PerformLayout();
      this._Frame3.ResumeLayout(false);
      ((ISupportInitialize) this._f_picture_std).EndInit();
      ((ISupportInitialize) this._GrdCaldwell2).EndInit();
      this._FrameTime.ResumeLayout(false);
      this._FrameTime.PerformLayout();
      ((ISupportInitialize) this._altAzGraph).EndInit();
      this._Frame2.ResumeLayout(false);
      this.ResumeLayout(false);
    }

    /// <summary>
    /// Empties the three filters, sets the date back to now, and reruns the search so the grid
    /// shows the full list again.
    /// </summary>
    private void b_clear_Click(object sender, EventArgs e)
    {
      try
      {
        this.f_find_nbr.Clear();
        this.f_find_const.Clear();
        this.f_find_type.Clear();
        // Setting the date raises ValueChanged when the value differs, which recomputes the sun
        // times. The Find call with all fields empty then reloads the unfiltered list.
        this.dtpDateLocal.Value = DateTime.Now;
        // CmdFind_Click does not use sender or e, so passing the Reset button's arguments through
        // has no effect on the search.
        this.CmdFind_Click(sender, e);
        // Find moves focus to the grid, so focus is sent back here to the number box, ready for a
        // new search.
        this.f_find_nbr.Focus();
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    /// <summary>
    /// Shows the constellation pick list modally. The dialog result is discarded, and only
    /// OutParams[1] is used to fill the field.
    /// </summary>
    private void b_const_lov_Click(object sender, EventArgs e)
    {
      try
      {
        using (FrmLOV frmLov = new FrmLOV(FrmLOV.LOVtype.constellation))
        {
          int num2 = (int) frmLov.ShowDialog();
          // When the pick list returns nothing at index 1, the field keeps its current text.
          if (!string.IsNullOrEmpty(frmLov.OutParams[1]))
            this.f_find_const.Text = frmLov.OutParams[1];
        }
        // Focus returns to the constellation box, so its Validating handler also checks a code
        // filled in from the pick list when the user leaves the field.
        this.f_find_const.Focus();
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    /// <summary>
    /// Same flow as the constellation pick list, but it lists the Caldwell object types and fills
    /// the type box.
    /// </summary>
    private void b_type_lov_Click(object sender, EventArgs e)
    {
      try
      {
        using (FrmLOV frmLov = new FrmLOV(FrmLOV.LOVtype.CaldwellObjectType))
        {
          int num2 = (int) frmLov.ShowDialog();
          // Same rule as the constellation pick list. An empty result leaves the type field
          // unchanged.
          if (!string.IsNullOrEmpty(frmLov.OutParams[1]))
            this.f_find_type.Text = frmLov.OutParams[1];
        }
        // Focus goes back to the type box, so the picked type is validated on leaving like typed
        // text.
        this.f_find_type.Focus();
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    /// <summary>
    /// Checks the number, then the constellation, then the type, and stops at the first failure
    /// without touching the grid. The grid is rebuilt only when every non-empty filter passes.
    /// </summary>
    private void CmdFind_Click(object sender, EventArgs e)
    {
      try
      {
        if (!string.IsNullOrEmpty(this.f_find_nbr.Text) && !FieldValidation.ValNbrRange("Number", 1.0, 109.0, Convert.ToDouble(this.f_find_nbr.Text)))
          return;
        // Every filter is checked again here because the Validating handlers do not run when Find
        // is reached without leaving a field.
        if (!string.IsNullOrEmpty(this.f_find_const.Text))
        {
          string strConstName = "";
          // The constellation name written through ref is not used here. Only the pass or fail
          // result decides whether the search continues.
          if (!validateCodes.validateConstCode(this.f_find_const.Text, ref strConstName))
          {
            int num2 = (int) AwbMsg.MsgOK("Invalid Constellation Code");
            return;
          }
        }
        // A type that fails validation shows the message and ends the click. The grid keeps its
        // previous contents.
        if (!string.IsNullOrEmpty(this.f_find_type.Text) && !validateCodes.validateDSOType(this.f_find_type.Text, validateCodes.DSOtype.caldwell))
        {
          int num2 = (int) AwbMsg.MsgOK("Invalid deep sky object type");
        }
        else
        {
          // Empty strings act as "no filter" for each criterion, so all three empty returns the
          // whole list.
          this.PopulateGrid(this.f_find_nbr.Text, this.f_find_const.Text, this.f_find_type.Text);
          // Focus moves to the grid after the rebind so the arrow keys move through the results
          // straight away.
          this.GrdCaldwell2.Focus();
        }
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    private void f_date_Enter(object sender, EventArgs e)
    {
    }

    private void f_find_const_Enter(object sender, EventArgs e)
    {
    }

    private void f_find_const_Validating(object sender, CancelEventArgs e)
    {
      try
      {
        // An empty field is accepted and means no constellation filter.
        if (string.IsNullOrEmpty(this.f_find_const.Text))
          return;
        string strConstName = "";
        // Only the result matters here too. The name filled in through ref is discarded.
        if (validateCodes.validateConstCode(this.f_find_const.Text, ref strConstName))
          return;
        int num = (int) AwbMsg.MsgOK("Invalid Constellation Code");
        // Cancelling keeps focus in the field until the code is valid or the field is emptied.
        e.Cancel = true;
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

    private void f_find_type_KeyPress(object sender, KeyPressEventArgs e)
    {
      int keyChar = (int) e.KeyChar;
      try
      {
        // UtlAlphaOnly returns 0 for a character to reject. Setting Handled drops that keystroke.
        // CharacterCasing.Upper means validation always sees upper case.
        if ((int) FieldValidation.UtlAlphaOnly((short) keyChar) != 0)
          return;
        e.Handled = true;
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    /// <summary>
    /// Same pattern as the constellation check, against the Caldwell set of object types. An empty
    /// box is accepted as no type filter.
    /// </summary>
    private void f_find_type_Validating(object sender, CancelEventArgs e)
    {
      try
      {
        if (string.IsNullOrEmpty(this.f_find_type.Text) || validateCodes.validateDSOType(this.f_find_type.Text, validateCodes.DSOtype.caldwell))
          return;
        int num = (int) AwbMsg.MsgOK("Invalid deep sky object type");
        // Cancelling keeps the caret in the type box until the type is valid or the box is
        // emptied.
        e.Cancel = true;
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    private void frmCaldwell_FormClosed(object sender, FormClosedEventArgs e)
    {
      try
      {
        // Closing this child restores the MDI parent's logo.
        MyProject.Forms.frmMDI.RestablishMDILogo();
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    /// <summary>
    /// Same letter-only filter as the type box. With MaxLength 3 and upper casing, at most three
    /// capital letters reach the code check.
    /// </summary>
    private void f_find_const_KeyPress(object sender, KeyPressEventArgs e)
    {
      int keyChar = (int) e.KeyChar;
      try
      {
        if ((int) FieldValidation.UtlAlphaOnly((short) keyChar) != 0)
          return;
        e.Handled = true;
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    private void f_find_nbr_KeyPress(object sender, KeyPressEventArgs e)
    {
      int keyChar = (int) e.KeyChar;
      try
      {
        // Same rule as the alpha fields, but only digits pass. Together with MaxLength 3, the text
        // stays within three digits.
        if ((int) FieldValidation.UtlNumericOnly((short) keyChar, false) != 0)
          return;
        e.Handled = true;
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    private void f_find_nbr_Validating(object sender, CancelEventArgs e)
    {
      try
      {
        // This applies the same 1..109 range as CmdFind. There is no message here beyond whatever
        // ValNbrRange shows. Cancel keeps focus in the field.
        if (string.IsNullOrEmpty(this.f_find_nbr.Text) || FieldValidation.ValNbrRange("Number", 1.0, 109.0, Convert.ToDouble(this.f_find_nbr.Text)))
          return;
        // Reached only for a non-empty number that fails the range, for example 0 or 150.
        e.Cancel = true;
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    private void frmCaldwell_Load(object sender, EventArgs e)
    {
      try
      {
        // The order of these steps matters.
        MyProject.Forms.frmMDI.utlCenterForm((Form) this, true);
        // Runs before the grid is bound, so the image data is loaded before the first RowEnter
        // asks displayImage for a picture.
        DataAccessLayer.GetXMLDSOImages();
        // ShowSunRiseSet must run before Init12to12AltAzChart, which reads the sunrise and sunset
        // times that SunRiseSet stores on sun.
        this.ShowSunRiseSet(this.dtpDateLocal.Value);
        // A property cannot be passed by ref, so a local is passed instead. It is written back to
        // the field in case AltAzGraph replaces the PictureBox.
        PictureBox altAzGraph = this.altAzGraph;
        this._drawAltAzGraph = new AltAzGraph(ref altAzGraph, "Caldwell Altitude / Azimuth", globalSettings.ColourAltAzGraphBorderLine, globalSettings.ColourAltAzGphBackground, globalSettings.ColourAltAzGph3DBorder, globalSettings.ColourAltAzGraphDataLines, globalSettings.ColourAltAzGraphContainerBackgroundStart, globalSettings.ColourAltAzGraphContainerBackgroundEnd, globalSettings.ColourAltAzGraphNight, globalSettings.ColourAltAzAltGraphLabel);
        this._altAzGraph = altAzGraph;
        // The chart starts empty with only the sun times. An object's points are added when a row
        // is entered.
        this._drawAltAzGraph.Init12to12AltAzChart(this.sun.RiseDblHorizon, this.sun.SetDblHorizon, false, false, false);
        // The graph exists before the grid is bound, so the RowEnter of the first row draws it.
        this.PopulateGrid();
        // Makes the grid the active control once loading has finished.
        this.GrdCaldwell2.Select();
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    private void txtNotes_Enter(object sender, EventArgs e)
    {
    }

    /// <summary>
    /// Rebuilds the grid from scratch on every call. It detaches the source, re-adds every column,
    /// and then binds the list that the data access layer returns already filtered and sorted. With
    /// every argument left at its default, it loads the full list sorted by number, ascending,
    /// which is how Load calls it.
    /// </summary>
    private void PopulateGrid(string pFindNbr = "", string pFindConstCode = "", string pFindTypeCode = "", string pSortByCol = "nbr", string pSortDirection = "ASC")
    {
        try
        {
            var dal = new DataAccessLayer();
            // lastColumnSorted is recorded before the query so the header click handler can tell a
            // repeat click on the same column from a click on a new one.
            this.lastColumnSorted = pSortByCol;
            // The source is detached first so the columns below can be rebuilt before the new list
            // is bound.
            this.GrdCaldwell2.DataSource = null;
            // Filtering and sorting are done by this query. pSortByCol carries a property name
            // such as "nbr", "name", "ConstCode", "ra", "dec" or "magV", and pSortDirection
            // carries "ASC" or "DESC".
            var caldwellList = dal.getAllCaldwellAsFilteredList(pFindNbr, pFindConstCode, pFindTypeCode, pSortByCol, pSortDirection);

            // Runs after DataSource has been set to null and before any column is added, so the
            // columns below are set up on a grid with no list bound.
            this.dataGrid.initReadOnlyDataViewGrid(this.GrdCaldwell2, true);
            // Columns are added by name with DataPropertyName set, so each cell binds to the
            // matching property of the list items.
            int num = this.GrdCaldwell2.Columns.Add("nbr", "No.");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "nbr";
            num = this.GrdCaldwell2.Columns.Add("type", "Type");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "type";
            num = this.GrdCaldwell2.Columns.Add("name", "Name");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "name";
            num = this.GrdCaldwell2.Columns.Add("ConstCode", "Const");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "ConstCode";
            num = this.GrdCaldwell2.Columns.Add("raStr", "RA");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "raStr";
            num = this.GrdCaldwell2.Columns.Add("decStr", "Dec");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "decStr";
            num = this.GrdCaldwell2.Columns.Add("magV", "Mag");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "magV";
            num = this.GrdCaldwell2.Columns.Add("size", "Size");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "size";
            num = this.GrdCaldwell2.Columns.Add("ngcstr", "NGC");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "ngcstr";
            num = this.GrdCaldwell2.Columns.Add("notes", "Notes");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "notes";
            num = this.GrdCaldwell2.Columns.Add("dist", "Dist");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "dist";
            // Dist and the NGC variants are bound but hidden. Their values are loaded with each
            // row without showing as grid columns.
            this.GrdCaldwell2.Columns[num].Visible = false;
            num = this.GrdCaldwell2.Columns.Add("ngc_ic", "NGC");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "ngc_ic";
            this.GrdCaldwell2.Columns[num].Visible = false;
            num = this.GrdCaldwell2.Columns.Add("ngcICnbr", "NGC");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "ngcICnbr";
            this.GrdCaldwell2.Columns[num].Visible = false;
            // The hidden columns still matter. RowEnter and CmdAddToObsList read cells by column
            // name ("ra", "dec", "notes", "nbr"), so renaming or removing a column breaks those
            // lookups.
            num = this.GrdCaldwell2.Columns.Add("ra", "ra");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "ra";
            this.GrdCaldwell2.Columns[num].Visible = false;
            num = this.GrdCaldwell2.Columns.Add("dec", "dec");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "dec";
            this.GrdCaldwell2.Columns[num].Visible = false;
            // The column name "dec_degs" and the bound property "decdegs" differ. Lookups by name
            // must use "dec_degs".
            num = this.GrdCaldwell2.Columns.Add("dec_degs", "dec_degs");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "decdegs";
            this.GrdCaldwell2.Columns[num].Visible = false;
            num = this.GrdCaldwell2.Columns.Add("notes", "Notes");
            this.GrdCaldwell2.Columns[num].DataPropertyName = "notes";
            this.GrdCaldwell2.Columns[num].Visible = false;
            // The list is bound only after all columns exist. When binding makes a first row
            // current, RowEnter finds every column name it looks up.
            this.GrdCaldwell2.DataSource = caldwellList;
            // Column widths are sized to the displayed cells once the data is bound. The notes
            // column then fills the remaining width.
            this.GrdCaldwell2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells);
            this.GrdCaldwell2.Columns["notes"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            // Focus goes to the grid so the bound rows can be browsed with the keyboard at once.
            this.GrdCaldwell2.Focus();
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Public way to close the form. Closing raises FormClosed, which restores the MDI parent's
    /// logo.
    /// </summary>
    public void KeyExit()
    {
      try
      {
        this.Close();
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    /// <summary>
    /// Copies the hidden notes cell of the given row into the read-only description box under the
    /// grid.
    /// </summary>
    private void DisplayNotes(int pRowIndex)
    {
      try
      {
        // A null notes cell makes ToString throw, and MsgFatal reports it.
        this.txtNotes.Text = this.GrdCaldwell2.Rows[pRowIndex].Cells["notes"].Value.ToString();
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    private void GrdCaldwell2_RowEnter(object sender, DataGridViewCellEventArgs e)
    {
      try
      {
        int num = 0;
        // The flag is 1 when the chosen date falls in daylight saving time for the user's zone,
        // and 0 otherwise. It is passed together with the standard offset in hours.
        if (globalSettings.UserTZInfo.IsDaylightSavingTime(this.dtpDateLocal.Value))
          num = 1;
        // A row with an empty constellation code skips the plot, the image and the notes. The
        // chart is still redrawn with the sun times and the previous plot data. A null cell makes
        // ToString throw, and the empty catch ignores it.
        if (!string.IsNullOrEmpty(this.GrdCaldwell2.Rows[e.RowIndex].Cells["ConstCode"].Value.ToString()))
        {
          // These read the hidden numeric ra and dec columns, not the raStr and decStr text shown
          // to the user.
          double ra = Convert.ToDouble(this.GrdCaldwell2.Rows[e.RowIndex].Cells["ra"].Value);
          double dec = Convert.ToDouble(this.GrdCaldwell2.Rows[e.RowIndex].Cells["dec"].Value);
          // This replaces the 24x3 array created in the field initialiser with the data for this
          // object and date.
          this._altAzarray = this.altAzData.GetRADec12to12AltAz(this.dtpDateLocal.Value, ra, dec, globalSettings.UserTZ.TotalHours, num, globalSettings.UserLatitude, globalSettings.UserLongitude);
          // The graph receives the new array here. DrawAltAzChart below then draws from it
          // together with the sun times.
          this._drawAltAzGraph.PlotXYPoints = this._altAzarray;
          // For example, a row with nbr 14 gives a title of "Altitude & Azimuth for C14 on "
          // followed by the picker's long date string.
          this._drawAltAzGraph.Title = "Altitude & Azimuth for C" + this.GrdCaldwell2.Rows[e.RowIndex].Cells["nbr"].Value.ToString() + " on " + this.dtpDateLocal.Value.ToLongDateString();
        }
        // The sun times come from the last ShowSunRiseSet call, so they match the date shown in
        // the picker.
        this._drawAltAzGraph.DrawAltAzChart(this.sun.RiseDblHorizon, this.sun.SetDblHorizon, false, false, false, false);
        if (!string.IsNullOrEmpty(this.GrdCaldwell2.Rows[e.RowIndex].Cells["ConstCode"].Value.ToString()))
        {
          // Converting through Int32 turns the cell into a plain number string before the image
          // lookup. For example, "007" becomes "7".
          int int32 = Convert.ToInt32(this.GrdCaldwell2.Rows[e.RowIndex].Cells["nbr"].Value);
          // The image is fetched by the number converted back to a string, so the lookup key never
          // has leading zeros.
          this.displayImage(int32.ToString());
          this.DisplayNotes(e.RowIndex);
        }
        // The row is selected explicitly because CmdAddToObsList reads SelectedCells[0] to find
        // the current object.
        this.GrdCaldwell2.Rows[e.RowIndex].Selected = true;
      }
      catch (Exception)
      {
      }
    }

    /// <summary>
    /// Computes sunrise and sunset for pDate on the shared sun object, then shows the horizon times
    /// as hh:mm in the two read-only boxes.
    /// </summary>
    private void ShowSunRiseSet(DateTime pDate)
    {
      try
      {
        int num = 0;
        if (globalSettings.UserTZInfo.IsDaylightSavingTime(pDate))
          num = 1;
        // This call takes longitude before latitude, while GetRADec12to12AltAz in RowEnter takes
        // latitude before longitude. Each call's argument order has to be kept as it is.
        this.sun.SunRiseSet(pDate, num, globalSettings.UserTZ.TotalHours, globalSettings.UserLongitude, globalSettings.UserLatitude);
        // Invariant "00" formatting pads each part to two digits. For example, 6 and 5 give
        // "06:05".
        this.f_sun_rise.Text = string.Format(CultureInfo.InvariantCulture, "{0:00}", this.sun.RiseHrsHorizon) + ":" + string.Format(CultureInfo.InvariantCulture, "{0:00}", this.sun.RiseMinsHorizon);
        this.f_sun_set.Text = string.Format(CultureInfo.InvariantCulture, "{0:00}", this.sun.SetHrsHorizon) + ":" + string.Format(CultureInfo.InvariantCulture, "{0:00}", this.sun.SetMinsHorizon);
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    /// <summary>
    /// Looks up the picture for a catalogue number string and puts it in the picture box. A null
    /// result leaves the box empty.
    /// </summary>
    private void displayImage(string pNbr)
    {
        try
        {
            Image image = null;
            image = objectImages.getImage(pNbr, objectImages.imageType.caldwell);
            this.f_picture_std.Image = image;
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
        }
    }

    private void GrdCaldwell2_CellContentClick(object sender, DataGridViewCellEventArgs e)
    {
    }

    private void MonthCalendar_DateChanged(object sender, DateRangeEventArgs e)
    {
    }

    private void dtpDateLocal_ValueChanged(object sender, EventArgs e)
    {
      // A date change recomputes the sun times, then redraws the chart and its title.
      this.ShowSunRiseSet(this.dtpDateLocal.Value);
      this.GrdCaldwell2.Focus();
      // The event args use column 0 and the current row's index. RowEnter reads only RowIndex, so
      // the column value does not matter. With no current row, only the sun times change.
      if (this.GrdCaldwell2.CurrentRow != null) this.GrdCaldwell2_RowEnter(this.GrdCaldwell2, new DataGridViewCellEventArgs(0, this.GrdCaldwell2.CurrentRow.Index));
    }

    private void btnDayMinusOne_Click(object sender, EventArgs e)
    {
      try
      {
        // Setting Value raises ValueChanged, which updates the sun times. A date outside the
        // picker's range throws and is reported through MsgFatal.
        this.dtpDateLocal.Value = this.dtpDateLocal.Value.AddDays(-1.0);
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    /// <summary>
    /// Mirrors the minus button, moving one day forward. Setting the new value goes through
    /// ValueChanged in the same way.
    /// </summary>
    private void btnDayPlusOne_Click(object sender, EventArgs e)
    {
      try
      {
        // A date past the picker's maximum throws here, and the catch reports it through MsgFatal.
        this.dtpDateLocal.Value = this.dtpDateLocal.Value.AddDays(1.0);
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    private void CmdAddToObsList_Click(object sender, EventArgs e)
    {
      try
      {
        // With no selected cell, index 0 throws, and the catch reports it through MsgFatal.
        // Nothing is added in that case.
        int rowIndex = this.GrdCaldwell2.SelectedCells[0].RowIndex;
        DataGridViewRow row = this.GrdCaldwell2.Rows[rowIndex];
        // currentDSOobject is filled field by field and then written by
        // AddCurrentObjectToObsListXMLFile. All fields must be set before that call.
        currentDSOobject.chartCatalogueType = ChartObjectsDataSets.CatalogueType.Caldwell;
        // Convert.ToString turns a null cell into an empty string instead of throwing, so a
        // missing value here still writes an entry.
        currentDSOobject.nbr = Convert.ToString(row.Cells["nbr"].Value);
        currentDSOobject.commonName = Convert.ToString(row.Cells["name"].Value);
        currentDSOobject.chartObjectType = Convert.ToString(row.Cells["type"].Value);
        currentDSOobject.size = Convert.ToString(row.Cells["size"].Value);
        currentDSOobject.mag = Convert.ToString(row.Cells["magV"].Value);
        currentDSOobject.constCode = Convert.ToString(row.Cells["ConstCode"].Value);
        // The RA and Dec strings are produced from the numeric cells rather than copied from the
        // display columns.
        this.xmlh.setRADecStrValues(Convert.ToDouble(row.Cells["ra"].Value), Convert.ToDouble(row.Cells["dec"].Value), ref currentDSOobject.raStr, ref currentDSOobject.decStr);
        currentDSOobject.raDouble = Convert.ToDouble(row.Cells["ra"].Value);
        currentDSOobject.decDouble = Convert.ToDouble(row.Cells["dec"].Value);
        currentDSOobject.fullDescription = Convert.ToString(row.Cells["notes"].Value);
        this.xmlh.AddCurrentObjectToObsListXMLFile();
        // For a row whose nbr is 14, the confirmation reads "C14 added to the observation list".
        int num = (int) AwbMsg.MsgOK("C" + currentDSOobject.nbr + " added to the observation list");
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }

    private void frmCaldwell_Load_1(object sender, EventArgs e)
    {
    }

    private void _GrdCaldwell2_CellPainting(
      object sender,
      DataGridViewCellPaintingEventArgs e)
    {
      // RowIndex -1 is the header row. Only the first seven headers get the sort icon. All other
      // cells keep default painting.
      if ((e.ColumnIndex == 0 || e.ColumnIndex == 1 || e.ColumnIndex == 2 || e.ColumnIndex == 3 || e.ColumnIndex == 4 || e.ColumnIndex == 5 || e.ColumnIndex == 6) && e.RowIndex == -1)
      {
        // The icon sits 17 px in from the right edge of the header cell, at y = 10, and is 8x12.
        // For example, a cell with Left 100 and Width 60 gives x = 143, so the icon covers
        // 143..150.
        Rectangle destRect = new Rectangle(e.CellBounds.Left + e.CellBounds.Width - 17, 10, 8, 12);
        // This copies only the 8x12 region at (8,12) of the icon bitmap, not the whole image.
        Rectangle srcRect = new Rectangle(8, 12, 8, 12);
        string headerText = this._GrdCaldwell2.Columns[e.ColumnIndex].HeaderText;
        // Setting Handled to true turns off default header painting, so the background and header
        // text must be painted here before the icon. Otherwise the header would show only the
        // icon.
        e.PaintBackground(e.CellBounds, true);
        e.PaintContent(e.CellBounds);
        e.Graphics.DrawImage(this.ColumnSortIcon, destRect, srcRect, GraphicsUnit.Pixel);
        e.Handled = true;
      }
      else
        e.Handled = false;
    }

    private void _GrdCaldwell2_ColumnHeaderMouseClick(
      object sender,
      DataGridViewCellMouseEventArgs e)
    {
      try
      {
        // Only six headers sort. A click on any other column matches no case and leaves the grid
        // and the sort state as they are.
        switch (this._GrdCaldwell2.Columns[e.ColumnIndex].Name)
        {
          case "nbr":
            // The sort toggle works like this. A click on the column that was sorted last flips
            // the direction (ASC becomes DESC, DESC becomes ASC). A click on a different column
            // starts again at ASC. The current filter fields are passed through here.
            this.sortDirection = !(this.lastColumnSorted == "nbr") ? "ASC" : (this.sortDirection == "ASC" ? "DESC" : "ASC");
            // pSortByCol is left at its default, "nbr", so only the filters and the direction are
            // passed.
            this.PopulateGrid(this.f_find_nbr.Text, this.f_find_const.Text, this.f_find_type.Text, pSortDirection: this.sortDirection);
            break;
          // After Load, lastColumnSorted is "nbr", so a first click on Name sorts ASC, a second
          // sorts DESC, and a third sorts ASC again.
          case "name":
            this.sortDirection = !(this.lastColumnSorted == "name") ? "ASC" : (this.sortDirection == "ASC" ? "DESC" : "ASC");
            this.PopulateGrid(this.f_find_nbr.Text, this.f_find_const.Text, this.f_find_type.Text, pSortByCol: "name", pSortDirection: this.sortDirection);
            break;
          case "ConstCode":
            this.sortDirection = !(this.lastColumnSorted == "ConstCode") ? "ASC" : (this.sortDirection == "ASC" ? "DESC" : "ASC");
            this.PopulateGrid(this.f_find_nbr.Text, this.f_find_const.Text, this.f_find_type.Text, pSortByCol: "ConstCode", pSortDirection: this.sortDirection);
            break;
          // The RA and Dec headers show the string columns, but the sort key is the numeric "ra"
          // or "dec". PopulateGrid stores that key in lastColumnSorted, so the comparison has to
          // use "ra" and not "raStr". Otherwise every click would count as a new column and the
          // direction would stay ASC.
          case "raStr":
            this.sortDirection = !(this.lastColumnSorted == "ra") ? "ASC" : (this.sortDirection == "ASC" ? "DESC" : "ASC");
            this.PopulateGrid(this.f_find_nbr.Text, this.f_find_const.Text, this.f_find_type.Text, pSortByCol: "ra", pSortDirection: this.sortDirection);
            break;
          case "decStr":
            this.sortDirection = !(this.lastColumnSorted == "dec") ? "ASC" : (this.sortDirection == "ASC" ? "DESC" : "ASC");
            this.PopulateGrid(this.f_find_nbr.Text, this.f_find_const.Text, this.f_find_type.Text, pSortByCol: "dec", pSortDirection: this.sortDirection);
            break;
          // Sorts on the numeric magnitude property. The toggle behaves the same as for the other
          // headers.
          case "magV":
            this.sortDirection = !(this.lastColumnSorted == "magV") ? "ASC" : (this.sortDirection == "ASC" ? "DESC" : "ASC");
            this.PopulateGrid(this.f_find_nbr.Text, this.f_find_const.Text, this.f_find_type.Text, pSortByCol: "magV", pSortDirection: this.sortDirection);
            break;
        }
      }
      catch (Exception ex)
      {
        AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
      }
    }
  }
}
