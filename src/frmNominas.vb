' Lets the user choose a payroll type from a combo box and lists the payroll records whose date
' falls in a chosen range. On load, the combo is filled from swnomtip, showing DESCRIP and keeping
' CODTIP as the value. Committing a selection with a positive value passes that value to
' ConfiguracionEmpresasBD and enables the search button. The search then reads swnomhmv through
' CadenaConexSucursal and copies each row into six grid columns. The search filter uses only the
' two dates; the combo value just gates whether the search runs.
Imports System.Windows.Forms.DataGridView
Public Class frmNominas
    Private Sub frmNominas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call CargarCombo()
    End Sub
    Private Sub CargarCombo()
        Dim tblNomina As New DataTable
        tblNomina = New DataTable
        tblNomina = HacerQuery("SELECT CODTIP,DESCRIP FROM swnomtip ORDER BY CODTIP", CadenaConex)
        cmbNominas.DataSource = tblNomina
        cmbNominas.DisplayMember = "DESCRIP"
        cmbNominas.ValueMember = "CODTIP"
        ' A value of 0 counts as no choice, because the search and selection handlers only act
        ' when SelectedValue is above 0.
        cmbNominas.SelectedValue = 0
    End Sub

    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        ' Two checks run in turn: the first catches empty combo text, the second catches text that
        ' maps to no positive code.
        If cmbNominas.Text = "" Then
            MessageBox.Show("Debe seleccionar una nómina.", "Ds Gestion Pagos", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            DataGridView1.Rows.Clear()
            If cmbNominas.SelectedValue > 0 Then
                Cursor.Current = Cursors.WaitCursor
                ' Both picker dates are converted by FechaMysql and cast to Date, and DFECHA is
                ' cast too, so the time of day is ignored and both end days are included.
                Dim dtsNom As DataTable = HacerQuery("SELECT CODNOM,DESCRIP,STATUS,Format(DPERIODO_INI,'dd/MM/yyy') AS DPERIODO_INI,Format(DPERIODO_FIN,'dd/MM/yyy') AS DPERIODO_FIN,Format(DFECHAPAGO,'dd/MM/yyy') AS DFECHAPAGO FROM swnomhmv WHERE cast(DFECHA As Date) BETWEEN cast('" & FechaMysql(dtpDesde.Text) & "' As Date) AND cast('" & FechaMysql(dtpHasta.Text) & "' As Date)  ", CadenaConexSucursal)
                If dtsNom.Rows.Count > 0 Then
                    DataGridView1.Rows.Clear()
                    Dim row_dtsNom As Integer = 0
                    Dim planilla As String = ""
                    For row_dtsNom = 0 To dtsNom.Rows.Count - 1
                        planilla = dtsNom.Rows.Item(row_dtsNom).Item("CODNOM")
                        ' Pads the code to six characters, so CODNOM 42 is shown as "000042".
                        planilla = planilla.PadLeft(6, "0")
                        ' Both branches fill the row just added at the end of the grid. The first
                        ' branch indexes that row directly; the second selects its cell 1 so that
                        ' CurrentRow points to it.
                        If DataGridView1.Rows.Count > 0 Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(0).Value = planilla
                            DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(1).Value = dtsNom.Rows.Item(row_dtsNom).Item("DESCRIP")
                            DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(2).Value = dtsNom.Rows.Item(row_dtsNom).Item("STATUS")
                            DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(3).Value = dtsNom.Rows.Item(row_dtsNom).Item("DPERIODO_INI")
                            DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(4).Value = dtsNom.Rows.Item(row_dtsNom).Item("DPERIODO_FIN")
                            DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(5).Value = dtsNom.Rows.Item(row_dtsNom).Item("DFECHAPAGO")
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1.Rows.Item(DataGridView1.Rows.Count - 1).Cells(1).Selected = True
                            DataGridView1.CurrentRow.Cells(0).Value = planilla
                            DataGridView1.CurrentRow.Cells(1).Value = dtsNom.Rows.Item(row_dtsNom).Item("DESCRIP")
                            DataGridView1.CurrentRow.Cells(2).Value = dtsNom.Rows.Item(row_dtsNom).Item("STATUS")
                            DataGridView1.CurrentRow.Cells(3).Value = dtsNom.Rows.Item(row_dtsNom).Item("DPERIODO_INI")
                            DataGridView1.CurrentRow.Cells(4).Value = dtsNom.Rows.Item(row_dtsNom).Item("DPERIODO_FIN")
                            DataGridView1.CurrentRow.Cells(5).Value = dtsNom.Rows.Item(row_dtsNom).Item("DFECHAPAGO")
                        End If
                    Next
                End If
                ' Restores the cursor only on this branch, after the grid has been filled.
                Cursor.Current = Cursors.Default
            Else
                MessageBox.Show("Debe seleccionar una Nómina. Verifique.", "Ds Gestión Pago", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cmbNominas.Focus()
            End If
        End If

    End Sub

    Private Sub cmbNominas_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbNominas.SelectionChangeCommitted
        Dim intEmpresa As Integer = 0
        ' When typed text gave no value, FindString picks the first item whose text starts with
        ' it. If nothing matches, it returns -1, which clears the selection.
        If cmbNominas.SelectedValue = 0 And cmbNominas.Text.Trim <> "" Then
            intEmpresa = cmbNominas.FindString(cmbNominas.Text.Trim)
            cmbNominas.SelectedIndex = intEmpresa
        End If
        If cmbNominas.SelectedValue > 0 Then
            Cursor.Current = Cursors.WaitCursor
            ' Runs on each committed change, before the search button is enabled.
            Call ConfiguracionEmpresasBD(cmbNominas.SelectedValue)
            cmdBuscar.Enabled = True
        End If
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub
End Class
