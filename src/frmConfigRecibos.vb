''' <summary>
''' Lets the user edit the header, footer and active flag of the receipt formats stored in
''' Ds_GestionPago_Format. Loading the form fills the combo with every format; committing a
''' selection reads that row and enables the edit controls; saving writes them back with an UPDATE
''' and resets the form, as the clear button does. A selected value of 0 is the form's "no format
''' chosen" state.
''' </summary>
Public Class frmConfigRecibos


   Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
      Me.Close()
   End Sub

   Private Sub frmConfigRecibos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      Call CargarCombo()
   End Sub

   Private Sub CargarCombo()

      Dim Tabla As DataTable

      Tabla = BaseDatos.HacerQuery("SELECT CodFormat,Descrip FROM Ds_GestionPago_Format ", ModulePrincipal.CadenaConex)
      ' With no rows the combo stays unbound, so no format can be chosen.
      If Tabla.Rows.Count > 0 Then
         cmbFormato.DataSource = Tabla
         cmbFormato.DisplayMember = "Descrip"
         cmbFormato.ValueMember = "CodFormat"
         cmbFormato.SelectedValue = 0
      End If
   End Sub

   Private Sub cmbFormato_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbFormato.SelectionChangeCommitted

      Dim Index As Integer = 0

      ' For typed text with nothing selected, FindString picks the first item whose description
      ' starts with it; if none matches it returns -1, which clears the selection.
      If cmbFormato.SelectedValue = 0 And cmbFormato.Text.Trim <> "" Then
         Index = cmbFormato.FindString(cmbFormato.Text.Trim)
         cmbFormato.SelectedIndex = Index
      End If

      ' Only a positive code loads a row and enables editing.
      If cmbFormato.SelectedValue > 0 Then
         Cursor.Current = Cursors.WaitCursor

         Dim Tabla = BaseDatos.HacerQuery("SELECT CodFormat,Descrip,Header,Footer,Activo FROM Ds_GestionPago_Format WHERE CodFormat = '" & cmbFormato.SelectedValue & "' ", ModulePrincipal.CadenaConex)
         If Tabla.Rows.Count > 0 Then
            txtHeader.Enabled = True
            txtFooter.Enabled = True
            btnGuardar.Enabled = True
            chkActivo.Enabled = True
            txtHeader.Text = Tabla.Rows(0).Item("Header")
            txtFooter.Text = Tabla.Rows(0).Item("Footer")
            ' CBool lets a bit or a 0/1 column both work.
            chkActivo.Checked = IIf(CBool(Tabla.Rows(0).Item("Activo")), CheckState.Checked, CheckState.Unchecked)
         End If
      End If
   End Sub

   Private Sub cmdLimpiar_Click(sender As Object, e As EventArgs) Handles cmdLimpiar.Click
      cmbFormato.SelectedValue = 0
      txtHeader.Enabled = False
      txtFooter.Enabled = False
      txtHeader.Text = ""
      txtFooter.Text = ""
      chkActivo.Checked = False
      chkActivo.Enabled = False
      btnGuardar.Enabled = False
   End Sub

   Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
      Dim Activo As Object
      Dim Ejecutado As Boolean = False

      ' An empty combo text means no format is chosen, so nothing is saved.
      If cmbFormato.Text = "" Then Exit Sub

      Activo = IIf(chkActivo.Checked = True, 1, 0)

      ' Quotes are doubled, so "it's" becomes "it''s" and stays inside its SQL literal.
      Ejecutado = BaseDatos.NonQuery("UPDATE Ds_GestionPago_Format SET Header='" & Replace(txtHeader.Text, "'", "''") & "',Footer='" & Replace(txtFooter.Text, "'", "''") & "', Activo='" & Activo & "' WHERE CodFormat ='" & cmbFormato.SelectedValue & "' ", ModulePrincipal.CadenaConex)
      If Ejecutado = False Then
         MessageBox.Show("Registro Actualizado.", "DsGestionPagos", MessageBoxButtons.OK, MessageBoxIcon.Information)
         ' Same reset as cmdLimpiar_Click.
         cmbFormato.SelectedValue = 0
         txtHeader.Enabled = False
         txtFooter.Enabled = False
         txtHeader.Text = ""
         txtFooter.Text = ""
         chkActivo.Checked = False
         chkActivo.Enabled = False
         btnGuardar.Enabled = False
      End If

   End Sub
End Class
