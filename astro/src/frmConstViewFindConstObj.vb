Namespace astro
''' <summary>
''' Dialog that lets the user pick an object type and designation; the caller reads the result
''' through the find* properties after the dialog closes.
''' </summary>
Public Class FrmConstViewFindConstObj

    ' ******************************************************************************
    ' Purpose: to build a Form which allows to select an Object to be located. 
    ' The selection is based on : Object Type and Designator
    '    It can be derived: RA/DEC if applicable, Constellation
    '
    ' version 1.0 initial version
    ' version 1.1 added code for withness star. 08-Mar-2023
    ' version 1.2 removed withness star. 30-Aug-2023
    ' ******************************************************************************

    ' in Params - pass values from AstroView
    ' - Object is valid object type option
    '
    ' out values - pass values to AstroView
    ' - ObjectType - is Selected object type option - string
    ' - Object Number - Designator of object
    ' - Constellation - Constellation Code if Object is starName
    '
    Private _includeConstellations As Boolean = False
    Private _findObjectype As String = ""
    Private _findObjectNbr As String = ""
    Private _findObjectConst As String = ""
    Private _findObjectRA As Double = 0D
    Private _findObjectDec As Double = 0D

    ''' <summary>
    ''' Read only in Load, so it must be set before the form is shown to offer "Constellation" as a
    ''' type.
    ''' </summary>
    Public Property findIncludeConstellations() As Boolean
        Get
            Return _includeConstellations
        End Get
        Set(ByVal value As Boolean)
            _includeConstellations = value
        End Set

    End Property

    Public ReadOnly Property findObjecttype() As String
        Get
            Return _findObjectype
        End Get

    End Property
    Public ReadOnly Property findObjectNbr() As String
        Get
            Return _findObjectNbr
        End Get

    End Property
    Public ReadOnly Property findObjectConst() As String
        Get
            Return _findObjectConst
        End Get

    End Property

    Public ReadOnly Property findObjectRA() As Double
        Get
            Return _findObjectRA
        End Get
    End Property
    Public ReadOnly Property findObjectDec() As Double
        Get
            Return _findObjectDec
        End Get
    End Property

    Private Sub cmbObjectType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbObjectType.SelectedIndexChanged
        Try
            ' The boxes are cleared so a designation from the previous type is never returned with
            ' the new type.
            TxtObjectNbr.Clear()
            TxtObjectConst.Clear()

        Catch ex As Exception
            MsgBox((ex.Message) & vbCrLf & "In Sub: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub cmbObjectType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbObjectType.KeyPress
        ' Leaves key handling to the combo box, so typing still moves the selection.
        e.Handled = False
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' ####################################
        ' when the form closes return null values to the client form
        ' ####################################

        Try
            ' clean-up all input variables
            _findObjectNbr = ""
            ' A cancel returns empty strings and zero coordinates, so an empty findObjectNbr means
            ' nothing was chosen.
            _findObjectConst = ""
            _findObjectype = ""
            _findObjectRA = 0
            _findObjectDec = 0

            ' close form, return null parameters
            Me.Close()

        Catch ex As Exception
            MsgBox((ex.Message) & vbCrLf & "In Sub: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub cmdLOV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLOV.Click

        ' ####################################
        '    This sub shows the magic List Of Values (LOV) presentation
        '   it populates  text boxes with selected value and closes the LOV form
        ' ####################################
        Try
            Using FrmLOVobj As FrmLOV = New FrmLOV

                ' set LOVParams
                ' Define the filter and the object which will be subject to LOV context
                FrmLOVobj.LOVParams.InParams(1) = "CONST"

                Using FrmLOVobj2 As New frmConstViewLOV


                    ' These strings must match the item texts added in Load exactly.
                    Select Case cmbObjectType.Text

                        Case Is = "Messier"
                            FrmLOVobj2.lovObject = "MESSIER"
                        Case Is = "Caldwell"
                            FrmLOVobj2.lovObject = "CALDWELL"
                        Case Is = "NGC"
                            FrmLOVobj2.lovObject = "NGC"
                        ' Nothing is set here because constellations are listed through FrmLOVobj,
                        ' not FrmLOVobj2.
                        Case Is = "Constellation"
                        Case Is = "Star Name"
                            FrmLOVobj2.lovObject = "STAR NAME"
                        Case Is = ""
                            MsgBox("Object Type must be specified for LOV context")
                    End Select

                    If cmbObjectType.Text <> "" Then
                        ' The type is recorded as soon as a list is opened, even if the user then
                        ' closes that list without choosing.
                        _findObjectype = cmbObjectType.Text
                        If cmbObjectType.Text = "Constellation" Then
                            ' it is LOV context of Constellation
                            FrmLOVobj.ShowDialog()
                            ' An empty result means nothing was chosen, and the boxes keep their
                            ' previous values.
                            If FrmLOVobj.LOVParams.OutParams(1) <> "" Then
                                TxtObjectConst.Text = FrmLOVobj.LOVParams.OutParams(1)
                                ' A constellation is its own designation, so both boxes get the
                                ' same code.
                                TxtObjectNbr.Text = FrmLOVobj.LOVParams.OutParams(1)
                            End If
                        Else
                            ' it is LOV context of NOT the constellation
                            FrmLOVobj2.ShowDialog()
                            If FrmLOVobj2.outObjectNbr <> "" Then
                                Select Case cmbObjectType.Text
                                    ' case for objects which are populating RA and DEC
                                    Case Is = "Messier", "Caldwell", "NGC", "Star Name"
                                        TxtObjectNbr.Text = FrmLOVobj2.outObjectNbr
                                        TxtObjectConst.Text = FrmLOVobj2.outObjectConstCode
                                        ' RA and Dec are only assigned on this path; they keep
                                        ' earlier values until the next pick or Cancel.
                                        _findObjectRA = FrmLOVobj2.RA
                                        _findObjectDec = FrmLOVobj2.Dec
                                    Case Is = "Constellation"
                                        TxtObjectNbr.Text = FrmLOVobj2.outObjectNbr
                                        TxtObjectConst.Text = FrmLOVobj2.outObjectConstCode
                                        ' case statement exception for all objects not having Ra Dec but only Name and Const
                                End Select
                            End If
                        End If
                    End If
                End Using
                ' click "X" and close LOV
            End Using
        Catch ex As Exception
            MsgBox((ex.Message) & vbCrLf & "In Sub: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' ####################################
        '   This SUB gets values from LOV and prepares values to be passed to ConstView
        ' ####################################

        Try
            ' Both boxes are read-only, so the designation can only come from the List Of Values.
            If cmbObjectType.Text = "" Or TxtObjectNbr.Text = "" Then
                MsgBox("Object Type and Designation must be populated (use the List Of Values button)")
                _findObjectNbr = ""
                _findObjectConst = ""
                ' ...and do not close the form.
            Else

                ' pass populated params (returned values) to client form (and to ConstView)
                _findObjectNbr = TxtObjectNbr.Text
                ' The constellation may be empty if the list returned no code for the object.
                _findObjectConst = TxtObjectConst.Text
                _findObjectype = cmbObjectType.Text

                ' close form
                Me.Close()

            End If

        Catch ex As Exception
            MsgBox((ex.Message) & vbCrLf & "In Sub: " & System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frmFindConstObj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ####################################
        '   Data Set up for Form Load trigger
        ' ####################################
        Try
            ' set data set up in form load trigger
            cmbObjectType.Items.Clear()
            cmbObjectType.Items.AddRange(New Object() {"Messier", "Caldwell", "NGC", "Star Name"})
            ' Set after the items exist, because a DropDownList only takes Text that matches an
            ' item; this also raises SelectedIndexChanged, which clears both boxes.
            cmbObjectType.Text = "Messier"
            If findIncludeConstellations Then
                ' Appended last, so the first four type indexes stay the same whether or not
                ' constellations are included.
                cmbObjectType.Items.Add("Constellation")
            End If

        Catch ex As Exception
            EvroRio.ValrilinMsg.UtlErr(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub


End Class

End Namespace
