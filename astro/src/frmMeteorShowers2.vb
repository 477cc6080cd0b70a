' Maintains a list of meteor showers kept in an XML file, shown in an editable grid bound to
' DataSetMeteorShowers through its "shower" table. Loading, refreshing, adding and importing all
' end in displayAllMeteorShowList, which rereads the file and rebuilds the grid; saving writes the
' data set back over the file and then calls xml.getAllMeteorShowerRadiants(True). Edits are
' checked per cell on CellValidating and per row on RowValidating, and any cell error text left
' behind blocks a save through doesGridHaveErrors. The Dgvanychanges flag is set by any cell value
' change and cleared on reload and save, and it decides whether closing the form offers to save.
Imports System.Globalization
Imports System.IO
Imports EvroRio

Namespace astro
Public Class frmMeteorShowers2
    'この機能は「表示された構造」に対する操作を行うためのロジックです
    Private ReadOnly calc As New EvroRio.Calculatiions
    'DGVに変更があったかどうかのフラグ
    Private Dgvanychanges As Boolean = False
    'XMLデータ処理用クラス 【XMLを扱いやすい形にする】
    Private ReadOnly xml As New GetXMLData
    ''' <summary>
    ''' Used only by the import button; the export button creates its own XMLHelper instance.
    ''' </summary>
    Private ReadOnly xmlhlp As New XMLHelper


    ''' <summary>
    ''' Centres the form, hides the help box border and fills the grid; a failure is reported
    ''' through ValrilinMsg.UtlErr and the form still opens.
    ''' </summary>
    Private Sub frmMeteorShowers2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        'ロード時イベント
        Try
            'center the form in the MDI area
            frmMDI.utlCenterForm(Me, True)
            txtHelp.BorderStyle = BorderStyle.None

            'display the list of meteor showers
            displayAllMeteorShowList()

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Rereads the whole file into DataSetMeteorShowers and rebinds the grid, so any unsaved grid
    ''' edits are replaced by the file contents. Called on load, refresh, after an add and after an
    ''' import.
    ''' </summary>
    Private Sub displayAllMeteorShowList()
        Try
            'load the data etc.
            Dim xmlfilename As String = ""
            xmlfilename = xml.MymeteorShowerXMLFile
            ' Clear empties the existing tables first; without it ReadXml would add the file rows
            ' to the rows already loaded.
            DataSetMeteorShowers.Clear()
            DataSetMeteorShowers.ReadXml(xmlfilename)
            Dgvanychanges = False

            'if there are no records, then exit
            If DataSetMeteorShowers.Tables.Count = 0 Then
                ' A file with no rows yields no tables, so the grid is left unbound and none of
                ' the column setup below runs.
                Exit Sub
            End If

            'display the data in the datagridview  データセットをＤＧＶに結び付けし定義する。
            dgvMeteorShowers.DataSource = DataSetMeteorShowers
            ' The table name must be "shower", the same name addRecordtoXMLFile gives the table it
            ' creates for an empty file.
            dgvMeteorShowers.DataMember = "shower"

            'if the column has not already been added, then add the list of values button column
            If dgvMeteorShowers.Columns.Item(4).Name <> "ConstCodeLOV" And dgvMeteorShowers.Columns.Item(0).Name <> "ConstCodeLOV" Then
                Using objcbc As New DataGridViewButtonColumn
                    objcbc.HeaderText = ""
                    objcbc.Name = "ConstCodeLOV"
                    objcbc.Text = ""
                    dgvMeteorShowers.Columns.Insert(4, objcbc)
                    dgvMeteorShowers.Columns(4).Name = "ConstCodeLOV"
                    dgvMeteorShowers.Columns(4).HeaderText = ""
                    dgvMeteorShowers.Columns(4).Width = 20
                End Using
            End If
            'set the headertext for each column
            dgvMeteorShowers.Columns("name").HeaderText = "Name"
            dgvMeteorShowers.Columns("dateOfMax").HeaderText = "Date of max"
            dgvMeteorShowers.Columns("ZHR").HeaderText = "ZHR"
            dgvMeteorShowers.Columns("radiantConstellation").HeaderText = "Const"
            dgvMeteorShowers.Columns("radiantRAHrs").HeaderText = "RA Hrs"
            dgvMeteorShowers.Columns("radiantRAMins").HeaderText = "RA Mins"
            dgvMeteorShowers.Columns("radiantDecSign").HeaderText = "Dec +/-"
            dgvMeteorShowers.Columns("radiantDecDegs").HeaderText = "Dec Degrees"
            dgvMeteorShowers.Columns("notes").HeaderText = "Notes"


            dgvMeteorShowers.Columns("name").Width = 200
            dgvMeteorShowers.Columns("dateOfMax").Width = 100
            dgvMeteorShowers.Columns("ZHR").Width = 60
            dgvMeteorShowers.Columns("radiantConstellation").Width = 50
            dgvMeteorShowers.Columns("radiantRAHrs").Width = 50
            dgvMeteorShowers.Columns("radiantRAMins").Width = 50
            dgvMeteorShowers.Columns("radiantDecSign").Width = 50
            dgvMeteorShowers.Columns("radiantDecDegs").Width = 75
            dgvMeteorShowers.Columns("notes").Width = 600


            ' Sorting a bound grid goes through the underlying view, so row order on screen need
            ' not match row order in the data table.
            dgvMeteorShowers.Sort(dgvMeteorShowers.Columns("name"), System.ComponentModel.ListSortDirection.Ascending)
            dgvMeteorShowers.Refresh()
            ' Cleared again after binding and sorting so the close prompt reflects only edits made
            ' after this reload.
            Dgvanychanges = False

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Runs as the user leaves a cell. It only sets ErrorText and never sets e.Cancel, so the user
    ''' can move on; whatever text is left on the cell is what doesGridHaveErrors later finds. The
    ''' checks run in sequence, and a later failing check overwrites an earlier message on the same
    ''' cell.
    ''' </summary>
    Private Sub ccdDataGridView_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgvMeteorShowers.CellValidating

        Try
            Dim strNewValue As String = ""
            strNewValue = e.FormattedValue.ToString
            If strNewValue Is Nothing Then
                strNewValue = ""
            End If

            ' Clearing first means a corrected value drops its old message; if no check below
            ' fails, the cell ends with no error.
            dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = Nothing

            'check that the input is correct depending on the column.  If not add the error message
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "name" Then
                If strNewValue.Length = 0 Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter name of the shower"
                End If
            End If

            'date of max
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "dateOfMax" Then
                If strNewValue.Length = 0 Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter the date of maximum (day and month)"
                End If
            End If

            'ZHR
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "ZHR" Then
                If strNewValue.Length = 0 Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter ZHR"
                End If
            End If

            'radiantConstellation
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantConstellation" Then
                If strNewValue.Length = 0 Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter radiant constellation code"
                End If
            End If

            'radiantRAHrs
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantRAHrs" Then
                If strNewValue.Length = 0 Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter RA hours of radiant"
                End If
            End If

            'radiantRAMins
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantRAMins" Then
                If strNewValue.Length = 0 Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter RA mins of radiant"
                End If
            End If

            'radiantDecSign
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantDecSign" Then
                If strNewValue.Length = 0 Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter Dec sign (+ or -)"
                End If
            End If

            'radiantDecDegs
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantDecDegs" Then
                If strNewValue.Length = 0 Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter Dec degrees"
                End If
            End If

            'DecMins
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "DecMins" Then
                If strNewValue.Length = 0 Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter Dec mins"
                End If
            End If

            ' Runs after the empty check above, so an empty sign ends with this message instead of
            ' "Please enter Dec sign", because "" is neither "+" nor "-".
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantDecSign" Then
                If strNewValue <> "+" And strNewValue <> "-" Then
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Dec sign must be + or -"
                End If
            End If

            ' For the four integer columns both parses run in turn. "12" passes both and leaves no
            ' text; "-5" parses and then gets the greater-than-or-equal message; "abc" fails both
            ' and ends with the second Invalid format message; an empty ZHR also ends there,
            ' overwriting "Please enter ZHR". A value too large for Int32 raises
            ' OverflowException, which these inner handlers do not catch, so it reaches the outer
            ' Catch and UtlErr.
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "ZHR" Or
                    dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantRAHrs" Or
                    dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantRAMins" Or
                    dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantDecDegs" Then
                Try
                    Integer.Parse(strNewValue, System.Globalization.CultureInfo.InvariantCulture)
                Catch ex As FormatException
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Invalid format - " & dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name & " must be an integer"
                End Try
                Try
                    If Convert.ToInt32(strNewValue, System.Globalization.CultureInfo.InvariantCulture) < 0 Then
                        dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name & " must be greater than or equal to 0"

                    End If

                Catch ex As FormatException
                    dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Invalid format - " & dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name & " must be greater than or equal to 0"

                End Try

            End If

            'check that the constellation is a valid code
            If dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name = "radiantConstellation" Then
                If strNewValue.Length > 0 Then
                    Dim val As String = ""
                    val = strNewValue
                    Dim errMessage As String = ""
                    Dim good As Boolean = validateCodes.validateConstCode(val, errMessage)

                    If Not good Then
                        dgvMeteorShowers.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Invalid constellation code - click the List of Values Button for valid codes"
                    End If
                End If
            End If

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Raised when the grid cannot convert or commit a value to the bound data. It shows the
    ''' exception text and sets ThrowException to False so the grid does not rethrow; the user is
    ''' told to change the value or press Escape.
    ''' </summary>
    Private Sub ccdDataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) _
            Handles dgvMeteorShowers.DataError
        Try
            ValrilinMsg.ValrilinMsg("Data Error, please change value or cancel editing via the Escape Key. " & vbCrLf & vbCrLf & "Error Text: " & e.Exception.Message, "", ValrilinMsg.MsgType.Err)
            e.ThrowException = False
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when focus leaves a row, and checks only a row whose values were changed. The checks
    ''' are joined with OrElse, so they stop at the first failure in the order constellation, RA
    ''' hours, date of max, ZHR, RA minutes, Dec sign, Dec degrees; that check's message goes on the
    ''' row and e.Cancel keeps focus there. Name and notes are not checked here.
    ''' </summary>
    Private Sub ccdDataGridView_RowValidating(ByVal sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) _
            Handles dgvMeteorShowers.RowValidating
        Try
            Dim row As DataGridViewRow = dgvMeteorShowers.Rows(e.RowIndex)
            ' Cleared first so a row that now passes shows no stale message; each failing helper
            ' writes its own text back.
            dgvMeteorShowers.Rows(e.RowIndex).ErrorText = Nothing

            If dgvMeteorShowers.IsCurrentRowDirty Then
                Dim cellName As DataGridViewCell = row.Cells(dgvMeteorShowers.Columns("name").Index)
                Dim cellDateOfMax As DataGridViewCell = row.Cells(dgvMeteorShowers.Columns("dateOfMax").Index)
                Dim cellZHR As DataGridViewCell = row.Cells(dgvMeteorShowers.Columns("ZHR").Index)
                Dim cellRadiantConst As DataGridViewCell = row.Cells(dgvMeteorShowers.Columns("radiantConstellation").Index)
                Dim cellRaHrs As DataGridViewCell = row.Cells(dgvMeteorShowers.Columns("radiantRAHrs").Index)
                Dim cellRaMins As DataGridViewCell = row.Cells(dgvMeteorShowers.Columns("radiantRAMins").Index)
                Dim cellDecSign As DataGridViewCell = row.Cells(dgvMeteorShowers.Columns("radiantDecSign").Index)
                Dim cellDecDegs As DataGridViewCell = row.Cells(dgvMeteorShowers.Columns("radiantDecDegs").Index)

                e.Cancel = Not isConstellationGood(cellRadiantConst) OrElse
                                   Not isRaHrsGood(cellRaHrs) OrElse
                                    Not isDateOfMaxGood(cellDateOfMax) OrElse
                                    Not isZHR(cellZHR) OrElse
                                   Not isRaMinsGood(cellRaMins) OrElse
                                   Not isDecSignGood(cellDecSign) OrElse
                                    Not isDecDegsGood(cellDecDegs)
            End If
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

    ''' <summary>
    ''' The is... helpers share one pattern: clear the cell's ErrorText, read Value as text, and on
    ''' failure write the message to the cell and the row and return False. If one throws, UtlErr
    ''' reports it and the function ends without a Return, giving the Boolean default False, so the
    ''' row is cancelled.
    ''' </summary>
    Private Function isDateOfMaxGood(ByRef cell As DataGridViewCell) As Boolean
        Try
            cell.ErrorText = Nothing

            Dim strNewValue As String
            ' A DBNull value, as from a missing element in the file, becomes an empty string here
            ' and is treated as missing input.
            strNewValue = cell.Value.ToString
            If strNewValue Is Nothing Then
                strNewValue = ""
            End If

            If strNewValue.Length = 0 Then
                cell.ErrorText = "Please enter date of max"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Please enter date of max"
                Return False

            Else
                Return True
            End If
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' Only checks that ZHR is present; its integer and sign checks happen in CellValidating.
    ''' </summary>
    Private Function isZHR(ByRef cell As DataGridViewCell) As Boolean
        Try
            cell.ErrorText = Nothing

            Dim strNewValue As String
            strNewValue = cell.Value.ToString
            If strNewValue Is Nothing Then
                strNewValue = ""
            End If

            If strNewValue.Length = 0 Then
                cell.ErrorText = "Please enter the ZHR"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Please enter the ZHR"
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' An empty constellation passes here, unlike the other row checks; a non-empty one must pass
    ''' validateCodes.validateConstCode.
    ''' </summary>
    Private Function isConstellationGood(ByRef cell As DataGridViewCell) As Boolean
        Try
            cell.ErrorText = Nothing

            Dim strNewValue As String
            strNewValue = cell.Value.ToString
            If strNewValue Is Nothing Then
                strNewValue = ""
            End If

            If strNewValue.Length = 0 Then
                Return True
                'if there are no component parts, then that is ok as cell.erroretext was set to nothing at start of the procedure
            End If

            'make sure correct constellation code has been entered
            Dim val As String = ""
            val = strNewValue
            Dim errMessage As String = ""
            Dim good As Boolean = validateCodes.validateConstCode(val, errMessage)

            If Not good Then
                cell.ErrorText = "Invalid constellation code - click the List of Values Button for valid codes"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Invalid constellation code - click the List of Values Button for valid codes"
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' Requires a whole number from 0 to 23: "5" passes, "24" fails the range test and "5.5" fails
    ''' Integer.Parse with FormatException. "40000" parses as Integer but overflows Convert.ToInt16,
    ''' which the outer Catch reports, so the function returns False.
    ''' </summary>
    Private Function isRaHrsGood(ByRef cell As DataGridViewCell) As Boolean
        Try
            cell.ErrorText = Nothing

            Dim strNewValue As String
            strNewValue = cell.Value.ToString
            If strNewValue Is Nothing Then
                strNewValue = ""
            End If

            'check the hour box
            If strNewValue.Length = 0 Then
                cell.ErrorText = "Please enter the RA hours"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Please enter RA hours"
                Return False
            End If

            Try
                ' Parses the same text as strNewValue; the result is discarded and only the
                ' exception matters.
                Integer.Parse(cell.Value.ToString, System.Globalization.CultureInfo.InvariantCulture)
            Catch ex As FormatException
                cell.ErrorText = "Invalid format - RA hours must be a number"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Invalid format - RA hours must be an integer"
                Return False
            End Try

            If Convert.ToInt16(cell.Value.ToString, System.Globalization.CultureInfo.InvariantCulture) < 0 Or Convert.ToInt16(cell.Value.ToString, System.Globalization.CultureInfo.InvariantCulture) > 23 Then
                ' Both the cell and the row get the message on an out-of-range value.
                cell.ErrorText = "RA hours must be between 0 and 23"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "RA hours must be between 0 and 23"
                Return False
            End If

            Return True

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' Same steps as isRaHrsGood with a range of 0 to 59, so "60" fails the range test.
    ''' </summary>
    Private Function isRaMinsGood(ByRef cell As DataGridViewCell) As Boolean
        Try
            cell.ErrorText = Nothing

            Dim strNewValue As String
            strNewValue = cell.Value.ToString
            If strNewValue Is Nothing Then
                strNewValue = ""
            End If

            'check the minute box
            If strNewValue.Length = 0 Then
                cell.ErrorText = "Please enter the RA minutes"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Please enter RA minutes"
                Return False
            End If

            Try
                Integer.Parse(cell.Value.ToString, System.Globalization.CultureInfo.InvariantCulture)
            Catch ex As FormatException
                cell.ErrorText = "Invalid format - RA minutes must be a number"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Invalid format - RA minutes must be a number"
                Return False
            End Try

            If Convert.ToInt16(cell.Value.ToString, System.Globalization.CultureInfo.InvariantCulture) < 0 Or Convert.ToInt16(cell.Value.ToString, System.Globalization.CultureInfo.InvariantCulture) > 59 Then
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "RA minutes must be between 0 and 59"
                Return False

            End If

            Return True

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' Accepts exactly "+" or "-" as plain string comparisons, so " +" with a leading space fails.
    ''' </summary>
    Private Function isDecSignGood(ByRef cell As DataGridViewCell) As Boolean
        Try
            cell.ErrorText = Nothing

            Dim strNewValue As String
            strNewValue = cell.Value.ToString
            If strNewValue Is Nothing Then
                strNewValue = ""
            End If

            If strNewValue.Length = 0 Then
                cell.ErrorText = "Please enter the Dec sign as + or -"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Please enter the Dec sign as + or -"
                Return False
            End If

            If cell.Value.ToString <> "+" And cell.Value.ToString <> "-" Then
                cell.ErrorText = "Please enter the Dec sign as + or -"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Please enter the Dec sign as + or -"
                Return False
            End If

            Return True

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' Same steps as isRaHrsGood with a range of 0 to 90; the sign lives in its own column, so
    ''' "-10" fails the range test here.
    ''' </summary>
    Private Function isDecDegsGood(ByRef cell As DataGridViewCell) As Boolean
        Try
            cell.ErrorText = Nothing

            Dim strNewValue As String
            strNewValue = cell.Value.ToString
            If strNewValue Is Nothing Then
                strNewValue = ""
            End If

            'check the degrees box
            If strNewValue.Length = 0 Then
                cell.ErrorText = "Please enter the Dec degrees"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Please enter Dec degrees"
                Return False
            End If

            Try
                Integer.Parse(cell.Value.ToString, System.Globalization.CultureInfo.InvariantCulture)
            Catch ex As FormatException
                cell.ErrorText = "Invalid format - Dec degrees must be a number"
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Invalid format - Dec degrees must be a number"
                Return False
            End Try

            If Convert.ToInt16(cell.Value.ToString, System.Globalization.CultureInfo.InvariantCulture) < 0 Or Convert.ToInt16(cell.Value.ToString, System.Globalization.CultureInfo.InvariantCulture) > 90 Then
                dgvMeteorShowers.Rows(cell.RowIndex).ErrorText = "Dec degrees must be between 0 and 90"
                Return False
            End If

            Return True
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Function

    ''' <summary>
    ''' Shows a help line for the entered column. The name is upper-cased with the invariant culture
    ''' so matching ignores case; any other column, such as the lookup button, leaves the previous
    ''' help text in place.
    ''' </summary>
    Private Sub ccdDataGridView_CellEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvMeteorShowers.CellEnter
        Try
            dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name.ToUpper(CultureInfo.InvariantCulture)

            'display a help message defining the cell referenced to user
            Select Case dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name.ToUpper(CultureInfo.InvariantCulture)
                Case "NAME"
                    txtHelp.Text = "Enter the name of the shower"
                Case "DATEOFMAX"
                    txtHelp.Text = "Enter the date of shower maximum (day and month)"
                Case "ZHR"
                    txtHelp.Text = "Enter the ZHR"
                Case "RADIANTCONSTELLATION"
                    txtHelp.Text = "Enter the constellation of the radiant"
                Case "RADIANTRAHRS"
                    txtHelp.Text = "Enter the RA hours (0 - 23) of the radiant"
                Case "RADIANTRAMINS"
                    txtHelp.Text = "Enter the RA minutes (0 - 59) of the radiant"
                Case "RADIANTDECSIGN"
                    txtHelp.Text = "Enter the Dec sign (+ or -) of the radiant"
                Case "RADIANTDECDEGS"
                    txtHelp.Text = "Enter the Dec degrees (0 - 90) of the radiant"
                Case "NOTES"
                    txtHelp.Text = "Enter any notes"
                Case Else
            End Select

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub


    ''' <summary>
    ''' Removes the current row from the grid and, through binding, from the data set; the file
    ''' changes only when the user saves. With no current row, CurrentRow.Index throws and the Catch
    ''' reports it.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Try
            If DataSetMeteorShowers.Tables.Count = 0 Or dgvMeteorShowers.Rows.Count = 0 Then
                ValrilinMsg.ValrilinMsgOK("There are no meteor shower records to delete", MsgBoxStyle.Information, "")
                Exit Sub
            End If

            dgvMeteorShowers.Rows.RemoveAt(dgvMeteorShowers.CurrentRow.Index)

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

    ''' <summary>
    ''' Errors here are shown as a message box rather than through UtlErr.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            saveAllChanges()

        Catch ex As Exception
            ValrilinMsg.ValrilinMsg(ex.Message, "", ValrilinMsg.MsgType.Err)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole data set over the file, but only when no cell carries error text.
    ''' </summary>
    Private Sub saveAllChanges()
        Try
            If DataSetMeteorShowers.Tables.Count = 0 Then
                ValrilinMsg.ValrilinMsgOK("There are no meteor shower records", MsgBoxStyle.Information, "")
                Exit Sub
            End If

            ' Validate runs validation on the active control, so a cell still being edited gets
            ' its CellValidating and RowValidating checks before the error scan.
            Me.Validate()
            If doesGridHaveErrors() Then
                ValrilinMsg.ValrilinMsg("Correct errors before attempting a save", "", ValrilinMsg.MsgType.Err)
                Exit Sub
            End If

            'save to xml file   xmlファイルが完成している場合は上書きされる。
            Dim xmlfilename As String = xml.MymeteorShowerXMLFile
            ' WriteXml replaces the file content with every table in the data set.
            DataSetMeteorShowers.WriteXml(xmlfilename)

            '書き込まれた出力ファイルにxmlから情報の読み込みを行いセットする。
            xml.getAllMeteorShowerRadiants(True)

            ValrilinMsg.ValrilinMsg("All changes saved", "", ValrilinMsg.MsgType.Info)
            ' Cleared only after a successful write; either early exit above leaves the flag set.
            Dgvanychanges = False
        Catch ex As Exception
            ValrilinMsg.ValrilinMsg(ex.Message, "", ValrilinMsg.MsgType.Err)
        End Try
    End Sub

    'check for errors in the grid
    Private Function doesGridHaveErrors() As Boolean
        ' Scans every cell's ErrorText and stops at the first non-empty one; row ErrorText is not
        ' inspected, so a row-level message alone does not block a save.
        Dim boolHasErrors As Boolean = False
        'check the rows
        For Each dr As DataGridViewRow In dgvMeteorShowers.Rows

            'check the cells
            For Each dcell As DataGridViewCell In dr.Cells
                If dcell.ErrorText.Length > 0 Then
                    boolHasErrors = True
                    Exit For
                End If
            Next
            If boolHasErrors Then
                Exit For
            End If
        Next
        Return boolHasErrors

    End Function

    Private Sub frmMaintainMyObjects_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            frmMDI.RestablishMDILogo()
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' A row index of -1 is the header row, which has no cells to fill. Only a click on the
    ''' ConstCodeLOV button column acts: it opens the lookup dialog with "CONST" as input parameter
    ''' 1 and copies output parameter 1 into the row's constellation cell, leaving the cell
    ''' unchanged when that output is empty.
    ''' </summary>
    Private Sub CCDDataGridView_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvMeteorShowers.CellClick
        Try
            If e.RowIndex = -1 Then
                Exit Sub
            End If

            Dim dgvConstCell As DataGridViewCell
            dgvConstCell = dgvMeteorShowers.Rows(e.RowIndex).Cells(dgvMeteorShowers.Columns("radiantConstellation").Index)

            Select Case dgvMeteorShowers.Columns.Item(e.ColumnIndex).Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture)

                Case "CONSTCODELOV"

                    Using frmLov1 As FrmLOV = New FrmLOV()
                        frmLov1.LOVParams.InParams(1) = "CONST"
                        frmLov1.ShowDialog()
                        If frmLov1.LOVParams.OutParams(1) <> "" Then
                            ' Setting Value raises CellValueChanged, which marks the grid as
                            ' changed.
                            dgvConstCell.Value = frmLov1.LOVParams.OutParams(1)
                        End If
                    End Using
            End Select

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)

        End Try
    End Sub

    ''' <summary>
    ''' Offers to save only while Dgvanychanges is set. e.Cancel is never set, so the form closes
    ''' whichever answer is given and whatever saveAllChanges does; the data set is then disposed.
    ''' </summary>
    Private Sub frmMaintainMyObjects_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Dgvanychanges Then
                If ValrilinMsg.ValrilinMsgOK("Save changes?", MsgBoxStyle.YesNo, "") = MsgBoxResult.Yes Then
                    saveAllChanges()
                End If
            End If
            DataSetMeteorShowers.Dispose()
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)

        End Try
    End Sub

    ''' <summary>
    ''' Collects a new record through frmAddNewMeteorShower in ADD mode. The record goes straight
    ''' into the file, not into the grid, and the grid is then reloaded from the file, so unsaved
    ''' grid edits are replaced at the same time.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Try
            'open the add record form and detect result on close
            Dim frmAdd As New frmAddNewMeteorShower
            frmAdd.mInvocationMode = "ADD"
            frmAdd.ShowDialog()

            'if user selects OK and entries have generated no keyerrors
            If frmAdd.mOK Then

                'add record to xmlfile
                addRecordtoXMLFile(frmAdd.mName, frmAdd.mDateOfMaxDay, frmAdd.mDateOfMaxMonth, frmAdd.mZHR, frmAdd.mConstCode, frmAdd.mRaHrs, frmAdd.mRaMins, frmAdd.mDecSign, frmAdd.mDecDegs, frmAdd.mNotes)


                'display updated data
                displayAllMeteorShowList()
            End If

            ' Disposed explicitly because a form shown with ShowDialog is hidden, not disposed,
            ' when it closes.
            frmAdd.Dispose()


        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one record to the file independently of the grid. Numbers are stored as decimal
    ''' text, and the date as a two-digit day, a hyphen and the current culture's abbreviated month,
    ''' the form btnEdit_Click parses back. Exceptions here, such as a missing file in ReadXml or a
    ''' day and month that the fixed year cannot hold, are not caught and pass to the caller's
    ''' handler.
    ''' </summary>
    Private Sub addRecordtoXMLFile(ByVal pName As String,
                                       ByVal pDateOfMaxDay As Integer,
                                       ByVal pDateOfMaxMonth As Integer,
                                       ByVal pZHR As Integer,
                                       ByVal pConstCode As String,
                                       ByVal pRaHrs As Integer,
                                       ByVal pRaMins As Integer,
                                       ByVal pDecSign As String,
                                       ByVal pDecDegs As Integer,
                                       ByVal pNotes As String)

        Dim xmlProfile As String = xml.MymeteorShowerXMLFile
        ' Only day and month are kept; the fixed year just lets Date build and format them.
        Dim dte As Date = New Date(2021, pDateOfMaxMonth, pDateOfMaxDay)

        Using ds As New DataSet

            'load the existing xml file or create a dataset structure if it holds no tables
            ds.ReadXml(xmlProfile)
            ' A file with no rows produces no tables, so the "shower" schema is built by hand with
            ' every column typed as string, in the order displayAllMeteorShowList expects for its
            ' button position.
            If ds.Tables.Count = 0 Then
                'create the schema
                Using dt1 As New DataTable("shower")

                    dt1.Columns.Add("name")
                    dt1.Columns.Add("dateOfMax")
                    dt1.Columns.Add("ZHR")
                    dt1.Columns.Add("radiantConstellation")
                    dt1.Columns.Add("radiantRAHrs")
                    dt1.Columns.Add("radiantRAMins")
                    dt1.Columns.Add("radiantDecSign")
                    dt1.Columns.Add("radiantDecDegs")
                    dt1.Columns.Add("notes")

                    'create the first record to be entered into the file
                    Dim dr1 As DataRow = dt1.NewRow
                    dr1.Item("name") = pName
                    dr1.Item("dateOfMax") = dte.ToString("dd-MMM")
                    dr1.Item("ZHR") = pZHR.ToString
                    dr1.Item("radiantConstellation") = pConstCode
                    dr1.Item("radiantRAHrs") = pRaHrs.ToString
                    dr1.Item("radiantRAMins") = pRaMins.ToString
                    dr1.Item("radiantDecSign") = pDecSign
                    dr1.Item("radiantDecDegs") = pDecDegs.ToString
                    dr1.Item("notes") = pNotes

                    'add record to table
                    dt1.Rows.Add(dr1)

                    'add table to dataset
                    ds.Tables.Add(dt1)

                End Using

                'save to xml file
                ds.WriteXml(xmlProfile)
            Else
                'if the file already holds a table, add the record to it
                Dim dr2 As DataRow = ds.Tables(0).NewRow
                ' The file's first table is taken to be the shower table; its columns must already
                ' carry these names, or Item throws.
                dr2.Item("name") = pName
                dr2.Item("dateOfMax") = dte.ToString("dd-MMM")
                dr2.Item("ZHR") = pZHR.ToString
                dr2.Item("radiantConstellation") = pConstCode
                dr2.Item("radiantRAHrs") = pRaHrs.ToString
                dr2.Item("radiantRAMins") = pRaMins.ToString
                dr2.Item("radiantDecSign") = pDecSign
                dr2.Item("radiantDecDegs") = pDecDegs.ToString
                dr2.Item("notes") = pNotes

                'add record to 1st table
                ds.Tables(0).Rows.Add(dr2)

                'resave the xml file
                ds.WriteXml(xmlProfile)

            End If
        End Using

        'resave the data in the list
        xml.getAllMeteorShowerRadiants(True)

    End Sub

    ''' <summary>
    ''' Copies the selected row into frmAddNewMeteorShower in EDIT mode and, on OK, writes the
    ''' results back into the grid cells only; the file changes when the user saves.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        Try
            If DataSetMeteorShowers.Tables.Count = 0 Then
                ValrilinMsg.ValrilinMsgOK("There are no observation records to edit", MsgBoxStyle.Information, "")
                Exit Sub
            End If

            'open the add record form and detect result on close
            Dim frmEdit As New frmAddNewMeteorShower
            frmEdit.mInvocationMode = "EDIT"

            'retrieve the existing values of the currently selected grid row;

            Dim index As Integer
            ' The row comes from the first selected cell, not from CurrentRow; with no selection
            ' SelectedCells(0) throws and the Catch reports it.
            index = dgvMeteorShowers.SelectedCells(0).RowIndex
            Dim selectedRow As DataGridViewRow
            selectedRow = dgvMeteorShowers.Rows(index)
            frmEdit.mName = selectedRow.Cells("name").Value.ToString
            ' CInt throws on empty or non-numeric text, which ends the edit before the dialog
            ' opens.
            frmEdit.mZHR = CInt(selectedRow.Cells("ZHR").Value)
            frmEdit.mConstCode = selectedRow.Cells("radiantConstellation").Value.ToString
            frmEdit.mRaHrs = CInt(selectedRow.Cells("radiantRAHrs").Value)
            frmEdit.mRaMins = CInt(selectedRow.Cells("radiantRAMins").Value)
            frmEdit.mDecSign = selectedRow.Cells("radiantDecSign").Value.ToString
            frmEdit.mDecDegs = CInt(selectedRow.Cells("radiantDecDegs").Value)
            frmEdit.mNotes = selectedRow.Cells("notes").Value.ToString & ""

            ' Appends the fixed year to the stored day-month text so CDate can parse it with the
            ' current culture; the month abbreviation must be one that culture recognises.
            Dim dte As Date = CDate(selectedRow.Cells("dateOfMax").Value.ToString & "-2021")
            frmEdit.mDateOfMaxDay = dte.Day
            frmEdit.mDateOfMaxMonth = dte.Month

            frmEdit.ShowDialog()

            'if user selects OK and entries have generated no keyerrors
            If frmEdit.mOK Then
                ' Assigning cells raises CellValueChanged, so the close prompt will offer to save.
                selectedRow.Cells("name").Value = frmEdit.mName
                selectedRow.Cells("ZHR").Value = frmEdit.mZHR
                selectedRow.Cells("radiantConstellation").Value = frmEdit.mConstCode
                selectedRow.Cells("radiantRAHrs").Value = frmEdit.mRaHrs
                selectedRow.Cells("radiantRAMins").Value = frmEdit.mRaMins
                selectedRow.Cells("radiantDecSign").Value = frmEdit.mDecSign
                selectedRow.Cells("radiantDecDegs").Value = frmEdit.mDecDegs
                selectedRow.Cells("notes").Value = frmEdit.mNotes
                ' Rebuilt and formatted the same way as in addRecordtoXMLFile, so the stored text
                ' keeps one form.
                dte = New Date(2021, frmEdit.mDateOfMaxMonth, frmEdit.mDateOfMaxDay)
                selectedRow.Cells("dateOfMax").Value = dte.ToString("dd-MMM")
            End If

            frmEdit.Dispose()

            'refesh and requery xml file -- need to save from the grid to the xml file
            xml.getAllMeteorShowerRadiants(True)

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Rereads the file, discarding unsaved grid edits and clearing the change flag.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        Try
            displayAllMeteorShowList()
        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Any committed value change, by the user or by code, sets the flag; nothing here clears it.
    ''' </summary>
    Private Sub MyObjectsDataGridView_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMeteorShowers.CellValueChanged
        Dgvanychanges = True
    End Sub

    Private Sub btnExportList_Click(sender As Object, e As EventArgs) Handles btnExportList.Click
        'call the XMLHelper class to export XML
        Try
            ' Passes the data set as it is in memory, including unsaved edits, to a fresh
            ' XMLHelper for export.
            Dim exportData As New XMLHelper
            exportData.exportMeteorListToXML(DataSetMeteorShowers)

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub btnImportList_Click(sender As Object, e As EventArgs) Handles btnImportList.Click
        'call the XMLHelper class to import XML
        Try
            ' importMeteorShowers returns False for a rejected file. On success the radiant list
            ' is refreshed first and the grid is then reloaded from the file.
            If xmlhlp.importMeteorShowers() Then
                'load the data etc. 
                'refesh and requery xml file
                xml.getAllMeteorShowerRadiants(True)
                displayAllMeteorShowList()
                ValrilinMsg.ValrilinMsg("Successfully loaded data from export file", "Data Loaded", ValrilinMsg.MsgType.Info)
            Else
                ValrilinMsg.ValrilinMsg("Data not loaded due to data format errors in the file", "Error", ValrilinMsg.MsgType.Err)
            End If

        Catch ex As Exception
            ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

End Class
End Namespace
