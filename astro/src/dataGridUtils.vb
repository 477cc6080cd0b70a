' Shared helpers put a Windows Forms DataGridView into one of two presets: a read-only display
' grid with single full-row selection, or an editable grid allowing rows to be added, deleted and
' resized. Both presets set the same borders, full-row selection and aquamarine alternating rows,
' then pick scroll bars from optional flags. Only the read-only preset clears existing rows and
' columns and sets a 10-point font, so it must run before columns are added. Errors are shown in a
' message box naming the method, not raised.
Option Explicit On
Option Strict On
Imports System.Windows.Forms

Namespace astro
Public NotInheritable Class dataGridUtils
    Public Shared Sub initReadOnlyDataViewGrid(ByVal pGrd As Windows.Forms.DataGridView, Optional ByVal pscroll As Boolean = False)
        Try
            '  init grid to a view with no data update or navigation
            pGrd.ReadOnly = True
            pGrd.AllowUserToAddRows = False
            pGrd.AllowUserToDeleteRows = False
            pGrd.AllowUserToOrderColumns = True
            pGrd.AllowUserToResizeColumns = True
            pGrd.AllowUserToResizeRows = False
            pGrd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            pGrd.RowHeadersVisible = False
            pGrd.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            pGrd.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            pGrd.AlternatingRowsDefaultCellStyle.BackColor = Color.Aquamarine
            pGrd.MultiSelect = False
            pGrd.EnableHeadersVisualStyles = False
            ' With header visual styles off, copying the normal header colours into the selection
            ' colours keeps header cells from looking highlighted.
            pGrd.ColumnHeadersDefaultCellStyle.SelectionBackColor = pGrd.ColumnHeadersDefaultCellStyle.BackColor
            pGrd.ColumnHeadersDefaultCellStyle.SelectionForeColor = pGrd.ColumnHeadersDefaultCellStyle.ForeColor

            If pscroll = False Then
                pGrd.ScrollBars = ScrollBars.None
            Else
                pGrd.ScrollBars = ScrollBars.Vertical
            End If

            ' Everything already in the grid is discarded, so callers add columns after this call.
            pGrd.Rows.Clear()
            pGrd.Columns.Clear()

            ' This keeps the current font family but sets size 10, and one Font object is shared
            ' by the cell, row-header and row styles.
            Dim aPointFont As New Font(pGrd.DefaultCellStyle.Font.FontFamily, 10, Drawing.FontStyle.Regular)
            pGrd.DefaultCellStyle.Font = aPointFont
            pGrd.RowHeadersDefaultCellStyle.Font = aPointFont
            pGrd.RowsDefaultCellStyle.Font = aPointFont

        Catch ex As Exception
            ' The exception is swallowed, so the grid may be left partly configured.
            MsgBox(ex.Message & vbCrLf & "In Sub: " & Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ' ============================================================================================
    Public Shared Sub initCRUDDataViewGrid(ByVal pGrd As Windows.Forms.DataGridView,
        Optional ByVal pVertScroll As Boolean = False, Optional ByVal pHorizScroll As Boolean = False)
        Try
            '  init grid to an editable view
            pGrd.ReadOnly = False
            pGrd.AllowUserToAddRows = True
            pGrd.AllowUserToDeleteRows = True
            pGrd.AllowUserToOrderColumns = True
            pGrd.AllowUserToResizeColumns = True
            pGrd.AllowUserToResizeRows = True
            pGrd.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            pGrd.RowHeadersVisible = True
            pGrd.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            pGrd.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            pGrd.AlternatingRowsDefaultCellStyle.BackColor = Color.Aquamarine

            ' If both flags are true, the grid gets both scroll bars, and if only one is true, it
            ' gets that bar alone. If neither is true, ScrollBars keeps its earlier value, unlike
            ' the read-only preset, which always sets it.
            If pVertScroll = True And pHorizScroll = True Then
                pGrd.ScrollBars = ScrollBars.Both
            Else
                If pVertScroll = True Then
                    pGrd.ScrollBars = ScrollBars.Vertical
                End If
                If pHorizScroll = True Then
                    pGrd.ScrollBars = ScrollBars.Horizontal
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "In Sub: " & Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub
End Class
End Namespace
