/*
 * A dialog in which the user picks an object type and a designation, checks the pair against
 * catalogue data, and on success exposes the object's type, designation, constellation code, RA
 * and Dec through read-only properties after it closes. Before showing it, the caller sets
 * CallingMode to "FIND" or "GOTO" and may set findIncludeConstellations; the Load handler reads
 * both to set the captions and fill the type list. The list-of-values button opens a picker whose
 * choice fills the text boxes and the stored coordinates. OK looks the designation up again and
 * accepts it only when exactly one record matches, while Cancel resets the results to empty
 * strings and the -99 sentinel.
 */
#pragma warning disable
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Common;
using System.Diagnostics;
using System.Drawing;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using RalroMex;
using EvroRio;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
	[DesignerGenerated()]
	public class FrmChartFindOrGotoObj : System.Windows.Forms.Form
	{

		// Form overrides dispose to clean up the component list.

		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			// The component container is disposed only on an explicit dispose, not when called
			// from a finalizer.
			if (disposing && components != null)
			{
				components.Dispose();
			}

			base.Dispose(disposing);
		}

		public FrmChartFindOrGotoObj()
		{
			InitializeComponent();
			// Load is wired after construction, so CallingMode and findIncludeConstellations set
			// between the constructor and ShowDialog are in place when the handler runs.
			Load += frmFindConstObj_Load;
		}

		// NOTE: The following procedure is required by the Windows Form Designer
		// It can be modified using the Windows Form Designer.  
		// Do not modify it using the code editor.
		internal virtual TextBox TxtObjectConstCode
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _TxtObjectConstCode;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TxtObjectConstCode = value;
			}
		}

		internal virtual Button cmdLOV
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _cmdLOV;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// The old button's Click handler is detached before the new one is attached, so
				// replacing the control never leaves two buttons firing cmdLOV_Click;
				// InitializeComponent sets the backing field directly and wires the handler
				// itself.
				if (_cmdLOV != null)
				{
					_cmdLOV.Click -= cmdLOV_Click;
				}

				_cmdLOV = value;
				if (_cmdLOV != null)
				{
					_cmdLOV.Click += cmdLOV_Click;
				}
			}
		}

		internal virtual Button cmdCancel
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _cmdCancel;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_cmdCancel != null)
				{
					_cmdCancel.Click -= cmdCancel_Click;
				}

				_cmdCancel = value;
				if (_cmdCancel != null)
				{
					_cmdCancel.Click += cmdCancel_Click;
				}
			}
		}

		internal virtual Button cmdOK
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _cmdOK;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				if (_cmdOK != null)
				{
					_cmdOK.Click -= cmdOK_Click;
				}

				_cmdOK = value;
				if (_cmdOK != null)
				{
					_cmdOK.Click += cmdOK_Click;
				}
			}
		}

		internal virtual TextBox TxtObjectNbr
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _TxtObjectNbr;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TxtObjectNbr = value;
			}
		}

		internal virtual ComboBox cmbObjectType
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _cmbObjectType;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Both the SelectedIndexChanged and KeyPress handlers move with the combo box when
				// it is replaced, following the same detach-then-attach order.
				if (_cmbObjectType != null)
				{
					_cmbObjectType.SelectedIndexChanged -= cmbObjectType_SelectedIndexChanged;
					_cmbObjectType.KeyPress -= cmbObjectType_KeyPress;
				}

				_cmbObjectType = value;
				if (_cmbObjectType != null)
				{
					_cmbObjectType.SelectedIndexChanged += cmbObjectType_SelectedIndexChanged;
					_cmbObjectType.KeyPress += cmbObjectType_KeyPress;
				}
			}
		}

		internal virtual Label Label2
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label2 = value;
			}
		}

		internal virtual Label Label3
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label3 = value;
			}
		}

		internal virtual Label Label1
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			get
			{
				return _Label1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label1 = value;
			}
		}
		// Required by the Windows Form Designer

		private IContainer components;

		private TextBox _TxtObjectConstCode;
		private Button _cmdLOV;
		private Button _cmdCancel;
		private Button _cmdOK;
		private TextBox _TxtObjectNbr;
		private ComboBox _cmbObjectType;
		private Label _Label2;
		private Label _Label3;
		private Label _Label1;

		// NOTE: The following procedure is required by the Windows Form Designer
		// It can be modified using the Windows Form Designer.  
		// Do not modify it using the code editor.
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			ComponentResourceManager resources = new ComponentResourceManager(typeof(FrmChartFindOrGotoObj));
			_TxtObjectConstCode = new TextBox();
			_cmdLOV = new Button();
			_cmdLOV.Click += new EventHandler(cmdLOV_Click);
			_cmdCancel = new Button();
			_cmdCancel.Click += new EventHandler(cmdCancel_Click);
			_cmdOK = new Button();
			_cmdOK.Click += new EventHandler(cmdOK_Click);
			_TxtObjectNbr = new TextBox();
			_cmbObjectType = new ComboBox();
			_cmbObjectType.SelectedIndexChanged += new EventHandler(cmbObjectType_SelectedIndexChanged);
			_cmbObjectType.KeyPress += new KeyPressEventHandler(cmbObjectType_KeyPress);
			_Label2 = new Label();
			_Label1 = new Label();
			_Label3 = new Label();
			SuspendLayout();
			// 
			// TxtObjectConstCode
			// 
			_TxtObjectConstCode.BackColor = Color.FromArgb(224, 224, 224);
			_TxtObjectConstCode.ForeColor = SystemColors.WindowText;
			_TxtObjectConstCode.Location = new Point(100, 63);
			_TxtObjectConstCode.Name = "_TxtObjectConstCode";
			_TxtObjectConstCode.ReadOnly = true;
			_TxtObjectConstCode.Size = new Size(103, 22);
			_TxtObjectConstCode.TabIndex = 3;
			// 
			// cmdLOV
			// 
			_cmdLOV.BackColor = SystemColors.Control;
			_cmdLOV.ForeColor = SystemColors.ControlText;
			_cmdLOV.Image = (Image)resources.GetObject("_cmdLOV.Image");
			_cmdLOV.Location = new Point(209, 35);
			_cmdLOV.Name = "_cmdLOV";
			_cmdLOV.Size = new Size(22, 22);
			_cmdLOV.TabIndex = 2;
			_cmdLOV.TabStop = false;
			_cmdLOV.UseVisualStyleBackColor = false;
			// 
			// cmdCancel
			// 
			_cmdCancel.BackColor = SystemColors.Control;
			_cmdCancel.ForeColor = SystemColors.ControlText;
			_cmdCancel.Location = new Point(164, 95);
			_cmdCancel.Name = "_cmdCancel";
			_cmdCancel.Size = new Size(67, 30);
			_cmdCancel.TabIndex = 5;
			_cmdCancel.TabStop = false;
			_cmdCancel.Text = "&Cancel";
			_cmdCancel.UseVisualStyleBackColor = false;
			// 
			// cmdOK
			// 
			_cmdOK.BackColor = SystemColors.Control;
			_cmdOK.ForeColor = SystemColors.ControlText;
			_cmdOK.Location = new Point(91, 95);
			_cmdOK.Name = "_cmdOK";
			_cmdOK.Size = new Size(67, 30);
			_cmdOK.TabIndex = 4;
			_cmdOK.TabStop = false;
			_cmdOK.Text = "&OK";
			_cmdOK.UseVisualStyleBackColor = false;
			// 
			// TxtObjectNbr
			// 
			_TxtObjectNbr.BackColor = SystemColors.Window;
			_TxtObjectNbr.ForeColor = SystemColors.WindowText;
			_TxtObjectNbr.Location = new Point(100, 35);
			_TxtObjectNbr.MaxLength = 30;
			_TxtObjectNbr.Name = "_TxtObjectNbr";
			_TxtObjectNbr.Size = new Size(103, 22);
			_TxtObjectNbr.TabIndex = 1;
			// 
			// cmbObjectType
			// 
			_cmbObjectType.BackColor = SystemColors.Window;
			_cmbObjectType.DropDownStyle = ComboBoxStyle.DropDownList;
			_cmbObjectType.ForeColor = SystemColors.WindowText;
			_cmbObjectType.Items.AddRange(new object[] { "Data is Set up in Load trigger" });
			_cmbObjectType.Location = new Point(100, 5);
			_cmbObjectType.Name = "_cmbObjectType";
			_cmbObjectType.Size = new Size(131, 24);
			_cmbObjectType.TabIndex = 0;
			// 
			// Label2
			// 
			_Label2.BackColor = SystemColors.Control;
			_Label2.ForeColor = SystemColors.ControlText;
			_Label2.Location = new Point(9, 36);
			_Label2.Name = "_Label2";
			_Label2.Size = new Size(85, 25);
			_Label2.TabIndex = 5;
			_Label2.Text = "Designation:";
			// 
			// Label1
			// 
			_Label1.BackColor = SystemColors.Control;
			_Label1.ForeColor = SystemColors.ControlText;
			_Label1.Location = new Point(9, 7);
			_Label1.Name = "_Label1";
			_Label1.Size = new Size(49, 22);
			_Label1.TabIndex = 4;
			_Label1.Text = "Type:";
			// 
			// Label3
			// 
			_Label3.BackColor = SystemColors.Control;
			_Label3.ForeColor = SystemColors.ControlText;
			_Label3.Location = new Point(9, 63);
			_Label3.Name = "_Label3";
			_Label3.Size = new Size(85, 25);
			_Label3.TabIndex = 8;
			_Label3.Text = "Constellation:";
			// 
			// FrmChartFindOrGotoObj
			// 
			AutoScaleBaseSize = new Size(6, 15);
			BackColor = SystemColors.Control;
			ClientSize = new Size(238, 131);
			Controls.Add(_Label3);
			Controls.Add(_TxtObjectConstCode);
			Controls.Add(_cmdLOV);
			Controls.Add(_cmdCancel);
			Controls.Add(_cmdOK);
			Controls.Add(_TxtObjectNbr);
			Controls.Add(_cmbObjectType);
			Controls.Add(_Label2);
			Controls.Add(_Label1);
			Font = new Font("Microsoft Sans Serif", 9.75f, FontStyle.Regular, GraphicsUnit.Point);
			ForeColor = SystemColors.ControlText;
			FormBorderStyle = FormBorderStyle.FixedDialog;
			Icon = (Icon)resources.GetObject("$this.Icon");
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "FrmChartFindOrGotoObj";
			Text = "Find Object";
			ResumeLayout(false);
			PerformLayout();
		}

		/// <summary>
		/// Must be set before the form loads, because the Load handler appends "Constellation" to
		/// the type list only when this is true.
		/// </summary>
		public bool findIncludeConstellations
		{
			get
			{
				return _includeConstellations;
			}
			set
			{
				_includeConstellations = value;
			}
		}

		/// <summary>
		/// Filled when the LOV button is used with a type chosen and again by a successful OK,
		/// while Cancel empties it.
		/// </summary>
		public string findObjecttype
		{
			get
			{
				return _findObjectype;
			}
		}

		public string findObjectNbr
		{
			get
			{
				return _findObjectNbr;
			}
		}

		public string findObjectConst
		{
			get
			{
				return _findObjectConst;
			}
		}

		/// <summary>
		/// Holds the NOSELECTION value of -99 until a picker choice or an OK lookup supplies a
		/// coordinate, and Cancel puts it back.
		/// </summary>
		public double findObjectRA
		{
			get
			{
				return _findObjectRA;
			}
		}

		public double findObjectDec
		{
			get
			{
				return _findObjectDec;
			}
		}

		private void cmbObjectType_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				// A designation from one catalogue means nothing in another, so switching type
				// empties both boxes and forces the user to re-enter or re-pick.
				TxtObjectNbr.Clear();
				TxtObjectConstCode.Clear();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void cmbObjectType_KeyPress(object sender, KeyPressEventArgs e)
		{
			// Leaving the key unhandled lets the drop-down list apply its normal keyboard
			// selection.
			e.Handled = false;
		}

		private void cmdCancel_Click(object sender, EventArgs e)
		{
			try
			{
				_findObjectNbr = "";
				_findObjectConst = "";
				_findObjectype = "";
				_findObjectRA = NOSELECTION;
				_findObjectDec = NOSELECTION;
				Close();
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void cmdLOV_Click(object sender, EventArgs e)
		{
			try
			{
				// Both pickers are created and disposed here, but only the one matching the chosen
				// type is shown.
				using (FrmLOV frm = new FrmLOV(FrmLOV.LOVtype.constellation))
				{
					using (frmChartFindObjLOV frmLov = new frmChartFindObjLOV())
					{
						// Any text not listed here reaches the default branch, which shows a
						// message and then carries on to the check below rather than returning.
						switch (cmbObjectType.Text ?? "")
						{
							case "Messier":
								{
									frmLov.lovObject = frmChartFindObjLOV.LOVtype.messier;
									break;
								}

							case "Caldwell":
								{
									frmLov.lovObject = frmChartFindObjLOV.LOVtype.caldwell;
									break;
								}

							case "NGC":
								{
									frmLov.lovObject = frmChartFindObjLOV.LOVtype.NGC;
									break;
								}

							case "IC":
								{
									frmLov.lovObject = frmChartFindObjLOV.LOVtype.IC;
									break;
								}

							case "Quasar":
								{
									frmLov.lovObject = frmChartFindObjLOV.LOVtype.Quasar;
									break;
								}

							case "Star Name":
								{
									frmLov.lovObject = frmChartFindObjLOV.LOVtype.StarName;
									break;
								}

							default:
								{
									AwbMsg.MsgOK("Object Type must be specified for LOV context");
									break;
								}
						}

						if (!string.IsNullOrEmpty(cmbObjectType.Text))
						{
							_findObjectype = cmbObjectType.Text;
							// For a constellation the designation is the constellation code
							// itself, so the picker's second output goes into both boxes; this
							// matches the OK handler, which validates the designation box as a
							// constellation code.
							if (cmbObjectType.Text == "Constellation")
							{
								frm.ShowDialog();
								if (!string.IsNullOrEmpty(frm.OutParams[1]))
								{
									TxtObjectConstCode.Text = frm.OutParams[1];
									TxtObjectNbr.Text = frm.OutParams[1];
								}
							}
							else
							{
								frmLov.ShowDialog();
								// An empty designation from the picker means nothing was chosen,
								// and the boxes and coordinates are left as they were.
								if (!string.IsNullOrEmpty(frmLov.outObjectNbr))
								{
									switch (cmbObjectType.Text ?? "")
									{
										case "Messier":
										case "Caldwell":
										case "NGC":
										case "IC":
										case "Quasar":
										case "Star Name":
											{
												TxtObjectNbr.Text = frmLov.outObjectNbr;
												TxtObjectConstCode.Text = frmLov.outObjectConstCode;
												// The picker's coordinates are stored at once, but
												// OK recalculates them from the lookup and
												// overwrites them when it succeeds.
												_findObjectRA = frmLov.RA;
												_findObjectDec = frmLov.Dec;
												break;
											}
									}
								}
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void cmdOK_Click(object sender, EventArgs e)
		{
			try
			{
				Cursor.Current = Cursors.WaitCursor;
				// With either field empty, the user is told, the designation, constellation and
				// coordinate results are reset, and the dialog stays open.
				if (cmbObjectType.Text.Length == 0 | TxtObjectNbr.Text.Length == 0)
				{
					AwbMsg.MsgOK("Object type and designation must be populated (enter values or use List Of Values button)");
					_findObjectNbr = "";
					_findObjectConst = "";
					_findObjectRA = NOSELECTION;
					_findObjectDec = NOSELECTION;
					return;
				}

				if (cmbObjectType.Text.Length > 0 & TxtObjectNbr.Text.Length > 0)
				{
					bool isValid = false;
					string errorMsg = "";
					// The coordinates start at the sentinel, so a type with no matching case keeps
					// them at -99 and isValid stays false.
					double dec = NOSELECTION;
					double ra = NOSELECTION;
					DataAccessLayer dal = new DataAccessLayer();
					var maths = new Calculatiions();
					switch (cmbObjectType.Text ?? "")
					{
						case "Messier":
							{
								// The typed designation acts as a filter, and only a single
								// matching row counts as valid, so zero or several matches end in
								// the "invalid" message.
								var list = dal.getAllMessierAsFilteredList(TxtObjectNbr.Text, "", "", "nbr", "ASC");
								if (list.Count == 1)
								{
									isValid = true;
									TxtObjectConstCode.Text = list[0].constCode;
									dec = list[0].dec;
									ra = list[0].ra;
								}
								break;
							}

						case "Caldwell":
							{
								var list = dal.getAllCaldwellAsFilteredList(TxtObjectNbr.Text, "", "", "nbr", "ASC");
								if (list.Count == 1)
								{
									isValid = true;
									TxtObjectConstCode.Text = list[0].constCode;
									dec = list[0].dec;
									ra = list[0].ra;
								}
								break;
							}

						case "NGC":
							{
								// NGC and IC entries come from the same query, told apart by the
								// "N" or "I" argument.
								var list = dal.getAllNGC2021AsFilteredList(TxtObjectNbr.Text, "N", "", "", "nbr", "ASC");
								if (list.Count == 1)
								{
									isValid = true;
									TxtObjectConstCode.Text = list[0].constCode;
									dec = list[0].dec;
									ra = list[0].ra;
								}
								break;
							}

						case "IC":
							{
								var list = dal.getAllNGC2021AsFilteredList(TxtObjectNbr.Text, "I", "", "", "nbr", "ASC");
								if (list.Count == 1)
								{
									isValid = true;
									TxtObjectConstCode.Text = list[0].constCode;
									dec = list[0].dec;
									ra = list[0].ra;
								}
								break;
							}

						case "Star Name":
							{
								// For star names the typed text is passed as the second argument,
								// the first filter is left empty, and results are ordered by magV.
								var list = dal.getAllBrightestStarsAsFilteredList("", TxtObjectNbr.Text, "magV", "ASC");
								if (list.Count == 1)
								{
									isValid = true;
									isValid = true;
									TxtObjectConstCode.Text = list[0].ConstCode;
									dec = list[0].dec;
									ra = list[0].ra;
								}
								break;
							}

						case "Quasar":
							{
								// For quasars the typed designation comes last, after the sort
								// column and sort direction.
								var list = dal.getAllBrightQuasarsAsFilteredList("magV", "ASC", TxtObjectNbr.Text);
								if (list.Count == 1)
								{
									isValid = true;
									isValid = true;
									TxtObjectConstCode.Text = list[0].constCode;
									dec = list[0].dec;
									ra = list[0].ra;
								}
								break;
							}

						case "Constellation":
							{
								// The code is upper-cased before validation, so a lower-case entry
								// is accepted, and the box is rewritten in upper case.
								isValid = validateCodes.validateConstCode(TxtObjectNbr.Text.ToUpper(), ref errorMsg);
								if (isValid)
								{
									TxtObjectNbr.Text = TxtObjectNbr.Text.ToUpper();
									var dt = dal.getConstellationAsDataTableByCode(TxtObjectNbr.Text.ToUpper());
									TxtObjectConstCode.Text = TxtObjectNbr.Text;
									// The first row is read with no count check, relying on a
									// validated code having a constellation row, and its midpoint
									// columns serve as the object's position.
									ra = Convert.ToDouble(dt.Rows[0]["ra_mid_point"]);
									dec = Convert.ToDouble(dt.Rows[0]["dec_mid_point"]);
								}
								break;
							}
					}

					// The cursor is restored before any message box appears or the form closes.
					Cursor.Current = Cursors.Default;
					// On success all five results are copied together and the dialog closes;
					// otherwise the earlier results are kept and the form stays open for
					// correction.
					if (isValid)
					{
						_findObjectype = cmbObjectType.Text;
						_findObjectNbr = TxtObjectNbr.Text;
						_findObjectConst = TxtObjectConstCode.Text;
						_findObjectRA = ra;
						_findObjectDec = dec;
						Close();
					}
					else
					{
						AwbMsg.MsgOK("Object type and designation combination is invalid");
					}
				}
			}
			catch (Exception ex)
			{
				// The wait cursor set at the top is cleared here too, so an exception during a
				// lookup does not leave it showing.
				Cursor.Current = Cursors.Default;
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		private void frmFindConstObj_Load(object sender, EventArgs e)
		{
			try
			{
				// Only the two exact upper-case strings are accepted as modes.
				if (CallingMode != "GOTO" && CallingMode != "FIND")
				{
					AwbMsg.MsgFatal("Mode muse be FIND or GOTO", MethodBase.GetCurrentMethod().Name);
					Close();
				}

				if (CallingMode == "FIND")
				{
					Text = "Find Object";
					cmdOK.Text = "OK";
				}
				else
				{
					Text = "Slew scope to Object";
					cmdOK.Text = "Goto";
				}

				// Clearing the list removes the designer's placeholder item before the real types
				// are added, and "Messier" is preselected so the list never starts empty.
				cmbObjectType.Items.Clear();
				cmbObjectType.Items.AddRange(new object[] { "Messier", "Caldwell", "NGC", "IC", "Quasar", "Star Name" });
				cmbObjectType.Text = "Messier";
				if (findIncludeConstellations)
				{
					// add the END item for the combo-box
					cmbObjectType.Items.Add("Constellation");
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Set by the caller before showing the form; the Load handler checks it and uses it to
		/// choose between the find and slew captions.
		/// </summary>
		public string CallingMode = "";
		private bool _includeConstellations = false;
		/// <summary>
		/// -99 marks "no object chosen" for both coordinates; for Dec it lies outside the valid -90
		/// to 90 degree range, so it cannot be mistaken for a real position.
		/// </summary>
		private const double NOSELECTION = -99.00;

		/// <summary>
		/// These fields keep the dialog's results after it closes, and the public read-only
		/// properties above return them.
		/// </summary>
		private string _findObjectype = "";
		private string _findObjectNbr = "";
		private string _findObjectConst = "";
		private double _findObjectRA = NOSELECTION;
		private double _findObjectDec = NOSELECTION;
	}
}
