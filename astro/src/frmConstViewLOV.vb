' Shows a catalog chosen by lovObject in a read-only grid and returns the row the user picks. On
' load, the form sets its title and calls populateGrid. populateGrid reads the matching XML file
' into a DataSet, turns each row into an LOVList of eight string values, and hides the columns
' that catalog does not fill. OK, or a double-click, copies the first two cells of the current row
' into read-only properties. For catalogs that carry coordinates it also copies the RA and Dec
' held in cells 6 and 7, then closes the form; Cancel clears all four. The caller must set
' lovObject before the form loads and read the properties after it closes.
Option Strict On

Imports EvroRio
Imports EvroRio.ValrilinMsg

Namespace astro
Public Class frmConstViewLOV

    ''' <summary>
    ''' Converts the whole hours or degrees and minutes read from each catalog row into decimal
    ''' values.
    ''' </summary>
    ReadOnly calc As New EvroRio.Calculatiions
    ''' <summary>
    ''' Supplies the catalog XML file paths, and is also called once before NGC rows are read.
    ''' </summary>
    ReadOnly xml As New GetXMLData
    ''' <summary>
    ''' Decimal right ascension of the picked row. It is set by OK for the four catalogs that store
    ''' coordinates, and is 0 for the others or after Cancel.
    ''' </summary>
    Public ReadOnly Property RA() As Double
        Get
            Return _ra
        End Get
    End Property
    Public ReadOnly Property Dec() As Double
        Get
            Return _dec
        End Get
    End Property


    ''' <summary>
    ''' Text of the first grid cell of the picked row. For STAR NAME this is the star name; for the
    ''' other catalogs it is the catalog number. It is empty after Cancel.
    ''' </summary>
    Public ReadOnly Property outObjectNbr() As String
        Get
            Return _outObjectNbr
        End Get
    End Property
    ''' <summary>
    ''' Text of the second grid cell of the picked row, the constellation. It is upper-cased for NGC
    ''' and empty after Cancel.
    ''' </summary>
    Public ReadOnly Property outObjectConstCode() As String
        Get
            Return _outObjectConstCode
        End Get
    End Property
    ''' <summary>
    ''' Catalog key that decides what populateGrid loads and whether OK returns coordinates. It must
    ''' exactly match one of the Select Case strings and be set before Load runs.
    ''' </summary>
    Public Property lovObject() As String
        Get
            Return _LOVObject
        End Get
        Set(ByVal value As String)
            _LOVObject = value
        End Set
    End Property


    Private _LOVObject As String
    ''' <summary>
    ''' These outputs start as empty strings and zeros, so a caller that closes the window without
    ''' OK or Cancel still reads empty values rather than Nothing.
    ''' </summary>
    Private _outObjectNbr As String = ""
    Private _outObjectConstCode As String = ""
    Private _ra As Double = 0
    Private _dec As Double = 0

    Private Sub frmLOV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = "List Of Values (" + lovObject + ")"
            ' populateGrid catches its own exceptions, so the default cursor below is restored
            ' even when loading fails.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            populateGrid(lovObject)

            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Fills lovList, then records which of the eight columns carry data and their headings, then
    ''' binds. The order of the LOVList constructor arguments is the cell order: for the four
    ''' coordinate catalogs, arguments seven and eight are RA and Dec, which stay hidden but are
    ''' read back by btnOK_Click.
    ''' </summary>
    Private Sub populateGrid(ByVal pType As String)
        Try

            Dim lovList As New List(Of LOVList)
            ' Eight flags, indices 0 to 7, one per grid column. All start False, so any column a
            ' branch does not mark stays hidden.
            Dim colUsed(7) As Boolean
            Dim colHdg() As String = {"", "", "", "", "", "", "", ""}
            Dim cols As Integer
            Dim dt As DataTable
            Dim name As String

            Dim ra As Double = 0
            Dim dec As Double = 0
            Dim ngc As New NGC2021

            dgvLOV.DataSource = Nothing
            Dim du As New dataGridUtils
            du.initReadOnlyDataViewGrid(dgvLOV, True)
            Dim desc As String
            Dim thisCol As Int32

            Using objDs As New DataSet
                Select Case pType
                    Case "STAR NAME"
                        objDs.ReadXml(xml.BrightestStarsXMLFile)  ' only returns Stars that can be modeled for Align
                        dt = objDs.Tables(0)
                        For Each row As DataRow In dt.Rows
                            ' A star with no name in the file is listed under its letter value
                            ' instead.
                            If (IsDBNull(row("name"))) Then
                                name = CType(row("letter"), String)
                            Else
                                name = CType(row("name"), String)
                            End If
                            ' Seconds are passed as 0, so each coordinate is built from whole
                            ' hours or degrees plus minutes. Only the NGC branch applies a
                            ' separate sign column.
                            ra = calc.HmsToDecimal(CType(row("ra_hr"), Integer), CType(row("ra_mins"), Integer), 0)
                            dec = calc.HmsToDecimal(CType(row("dec_degs"), Integer), CType(row("dec_mins"), Integer), 0)
                            ' The two empty strings fill the fifth and sixth cells, which keeps RA
                            ' and Dec at cells 6 and 7. Both are written with the invariant
                            ' culture, so a value such as 12.5 is stored as "12.5" in any locale
                            ' and parses back unchanged.
                            Dim item As New LOVList(name, CType(row("const_code"), String),
                                                    CType(row("V"), String), CType(row("skyscan_align_yn"), String),
                                                    "", "",
                                                    ra.ToString((Globalization.CultureInfo.InvariantCulture)),
                                                    dec.ToString((Globalization.CultureInfo.InvariantCulture)))
                            lovList.Add(item)
                        Next

                        colUsed(0) = True
                        colUsed(1) = True
                        colUsed(2) = True
                        colUsed(3) = True

                        colHdg(0) = "Name"
                        colHdg(1) = "Constellation"
                        colHdg(2) = "Mag"
                        colHdg(3) = "SkyScan Align?"

                    Case "MESSIER"
                        objDs.ReadXml(xml.MessierXMLFile)
                        dt = objDs.Tables(0)

                        For Each row As DataRow In dt.Rows
                            ra = calc.HmsToDecimal(CType(row("ra_hrs"), Integer), CType(row("ra_mins"), Integer), 0)
                            dec = calc.HmsToDecimal(CType(row("dec_degrees"), Integer), CType(row("dec_mins"), Integer), 0)
                            ' Description goes in the fifth cell, which is the last visible one;
                            ' the sixth cell is left empty.
                            Dim item As New LOVList(CType(row("nbr"), String),
                                                    CType(row("constellation"), String),
                                                    CType(row("type"), String),
                                                    CType(row("magnitude"), String),
                                                    CType(row("description"), String),
                                                    "",
                                                    ra.ToString((Globalization.CultureInfo.InvariantCulture)),
                                                    dec.ToString((Globalization.CultureInfo.InvariantCulture)))
                            lovList.Add(item)
                        Next

                        colUsed(0) = True
                        colUsed(1) = True
                        colUsed(2) = True
                        colUsed(3) = True
                        colUsed(4) = True

                        colHdg(0) = "Nbr"
                        colHdg(1) = "Constellation"
                        colHdg(2) = "Type"
                        colHdg(3) = "Magnitude"
                        colHdg(4) = "Description"

                    Case "CALDWELL"
                        objDs.ReadXml(xml.CaldwellXMLFile)
                        dt = objDs.Tables(0)
                        For Each row As DataRow In dt.Rows
                            ra = calc.HmsToDecimal(CType(row("ra_hrs"), Integer), CType(row("ra_mins"), Integer), 0)
                            dec = calc.HmsToDecimal(CType(row("dec_degrees"), Integer), CType(row("dec_mins"), Integer), 0)
                            Dim item As New LOVList(CType(row("nbr"), String),
                                                    CType(row("constellation"), String),
                                                    CType(row("type"), String),
                                                    CType(row("magnitude"), String),
                                                    CType(row("description"), String),
                                                    "",
                                                    ra.ToString((Globalization.CultureInfo.InvariantCulture)),
                                                    dec.ToString((Globalization.CultureInfo.InvariantCulture)))
                            lovList.Add(item)
                        Next

                        colUsed(0) = True
                        colUsed(1) = True
                        colUsed(2) = True
                        colUsed(3) = True
                        colUsed(4) = True

                        colHdg(0) = "Nbr"
                        colHdg(1) = "Constellation"
                        colHdg(2) = "Type"
                        colHdg(3) = "Magnitude"
                        colHdg(4) = "Description"

                    Case "NGC"
                        'Use 2021 version of the file
                        objDs.ReadXml(xml.NGC2021XMLFile)
                        dt = objDs.Tables(0)
                        ' Runs once, before the row loop below.
                        xml.getAllNGC2021Types()

                        For Each row As DataRow In dt.Rows
                            ' Only rows whose ICORNGC value is "N" are listed; all other rows in
                            ' the file are skipped.
                            If CType(row("ICORNGC"), String) = "N" Then
                                ra = calc.HmsToDecimal(CType(row("RAHrs"), Integer), CType(row("RAMins"), Integer), 0)
                                dec = calc.HmsToDecimal(CType(row("DecDegs"), Integer), CType(row("DecMins"), Integer), 0)
                                ' Degrees and minutes are read without sign, so a "-" in DecSign
                                ' negates the converted value; for example, sign "-" with 12
                                ' degrees 30 minutes gives the negative of the 12 degrees 30
                                ' minutes result.
                                If CType(row("DecSign"), String) = "-" Then
                                    dec = -dec
                                End If
                                desc = ngc.getNGC2021Description(row)
                                ' The constellation is upper-cased with the invariant culture so
                                ' the text does not vary by user locale.
                                Dim item As New LOVList(CType(row("Nbr"), String),
                                                        row("Const").ToString.ToUpper(Globalization.CultureInfo.InvariantCulture),
                                                        If(row("TYPE").ToString, ""),
                                                        If(row("VMAG").ToString, ""),
                                                        desc,
                                                        "",
                                                        ra.ToString((Globalization.CultureInfo.InvariantCulture)),
                                                        dec.ToString((Globalization.CultureInfo.InvariantCulture)))
                                lovList.Add(item)
                            End If
                        Next

                        colUsed(0) = True
                        colUsed(1) = True
                        colUsed(2) = True
                        colUsed(3) = True
                        colUsed(4) = True

                        colHdg(0) = "Nbr"
                        colHdg(1) = "Constellation"
                        colHdg(2) = "Type"
                        colHdg(3) = "Magnitude"
                        colHdg(4) = "Description"

                    ' This branch and the two after it load no rows; they only set headings and
                    ' visibility, so the grid shows headings over an empty list.
                    Case "ALIGN STAR"
                        'Not being used.
                        colUsed(0) = True
                        colUsed(1) = True
                        colUsed(2) = True
                        colUsed(3) = True

                        colHdg(0) = "Nbr"
                        colHdg(1) = "Const"
                        colHdg(2) = "Name"
                        colHdg(3) = "Mag"

                    ' Seven columns are visible here, so col7 becomes the fill column, and
                    ' btnOK_Click returns zero coordinates.
                    Case "BEST OBJECT"
                        colUsed(0) = True
                        colUsed(1) = True
                        colUsed(2) = True
                        colUsed(3) = True
                        colUsed(4) = True
                        colUsed(5) = True
                        colUsed(6) = True

                        colHdg(0) = "ID"
                        colHdg(1) = "Const"
                        colHdg(2) = "Type"
                        colHdg(3) = "Size"
                        colHdg(4) = "Magnitude"
                        colHdg(5) = "Name"
                        colHdg(6) = "Description"

                    Case "HERSCHEL"
                        colUsed(0) = True
                        colUsed(1) = True
                        colUsed(2) = True
                        colUsed(3) = True
                        colUsed(4) = True
                        colUsed(5) = True
                        colUsed(6) = True

                        colHdg(0) = "Nbr"
                        colHdg(1) = "Const"
                        colHdg(2) = "Type"
                        colHdg(3) = "Magnitude"
                        colHdg(4) = "NGC"
                        colHdg(5) = "Size"
                        colHdg(6) = "Notes"

                    Case Else
                        ' An unknown key leaves every flag False, so all eight columns are added
                        ' hidden and an empty list is bound.
                        MsgBox("Invalid type of '" + pType + "' passed to FrmLOV")

                End Select
            End Using

            cols = 0
            'These columns hold data. 
            For cols = 0 To 7
                ' Each column is named and bound as colN, with N one more than the index; for
                ' example, index 0 becomes col1. Hidden columns are still added, so the cell
                ' indices used in btnOK_Click stay fixed for every catalog.
                thisCol = dgvLOV.Columns.Add("col" + (cols + 1).ToString(Globalization.CultureInfo.InvariantCulture),
                                             colHdg(cols))
                dgvLOV.Columns(thisCol).DataPropertyName = "col" + (cols + 1).ToString(Globalization.CultureInfo.InvariantCulture)
                dgvLOV.Columns(thisCol).Visible = colUsed(cols)
            Next
            dgvLOV.DataSource = lovList

            dgvLOV.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            ' The highest-numbered visible column, checked from col8 downward, is set to Fill so
            ' it takes the remaining width. For example, Messier marks indices 0 to 4, so col5
            ' (Description) fills.
            If colUsed(7) = True Then
                dgvLOV.Columns("col8").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ElseIf colUsed(6) = True Then
                dgvLOV.Columns("col7").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ElseIf colUsed(5) = True Then
                dgvLOV.Columns("col6").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ElseIf colUsed(4) = True Then
                dgvLOV.Columns("col5").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ElseIf colUsed(3) = True Then
                dgvLOV.Columns("col4").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ElseIf colUsed(2) = True Then
                dgvLOV.Columns("col3").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ElseIf colUsed(1) = True Then
                dgvLOV.Columns("col2").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ElseIf colUsed(0) = True Then
                dgvLOV.Columns("col1").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
            dgvLOV.Focus()

        Catch ex As Exception
            UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the current row by cell index. If no row is current, the access throws, UtlErr reports
    ''' it, and the form stays open because Close is not reached.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            _outObjectNbr = dgvLOV.CurrentRow.Cells(0).Value.ToString
            _outObjectConstCode = dgvLOV.CurrentRow.Cells(1).Value.ToString
            ' Only these four keys store coordinates in cells 6 and 7; the other keys return 0 for
            ' both RA and Dec.
            If lovObject = "MESSIER" Or lovObject = "CALDWELL" Or lovObject = "NGC" Or lovObject = "STAR NAME" Then
                ' Parsed with the invariant culture to match the way populateGrid formatted the
                ' value.
                _ra = Double.Parse(dgvLOV.CurrentRow.Cells(6).Value.ToString, Globalization.CultureInfo.InvariantCulture)
                _dec = Double.Parse(dgvLOV.CurrentRow.Cells(7).Value.ToString, Globalization.CultureInfo.InvariantCulture)
            Else
                _ra = 0D
                _dec = 0D
            End If

            Close()
        Catch ex As Exception
            UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' A double-click returns whatever row is current, exactly as OK does.
    ''' </summary>
    Private Sub dgvLOV_DoubleClick(sender As Object, e As EventArgs) Handles dgvLOV.DoubleClick
        Try
            btnOK_Click(sender, e)
        Catch ex As Exception
            UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Clears all four outputs, so after Cancel the caller sees empty strings and zero coordinates.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            _outObjectNbr = ""
            _outObjectConstCode = ""
            _ra = 0D
            _dec = 0D
            Close()
        Catch ex As Exception
            UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
End Class
End Namespace
