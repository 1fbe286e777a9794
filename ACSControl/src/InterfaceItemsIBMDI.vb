''' <summary>
''' Host of the bulk import wizard of persons and employees. Step 1 chooses the sheet file, step 2
''' (InterfaceItemsIBForm2) reads and previews it, step 3 (InterfaceItemsIBForm3) validates the rows
''' and saves them. Each step is shown inside PnlStep and drives BtnBack and BtnNext itself.
''' </summary>
Public Class InterfaceItemsIBMDI
    Public Uid As String = Guid.NewGuid().ToString()
    Public CountRegister As String
    Dim Paso As Integer = 1
    Dim parametros As New Hashtable
    Dim Form2 As InterfaceItemsIBForm2
    Dim Form3 As InterfaceItemsIBForm3

    Private Sub BtnArchivo_Click(sender As Object, e As EventArgs) Handles BtnArchivo.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TxtArchivo.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles BtnNext.Click
        Select Case Paso
            Case 1
                parametros("tipoArchivo") = IO.Path.GetExtension(TxtArchivo.Text).TrimStart("."c).ToLower()
                parametros("archivo") = TxtArchivo.Text
                parametros("hoja") = TxtHoja.Text
                Form2 = New InterfaceItemsIBForm2(ctx, Uid, parametros)
                MostrarPaso(Form2, 2)
                Form2.Show()
                Form2.StartWorker1()
            Case 2
                parametros = Form2.GetParametros()
                Form3 = New InterfaceItemsIBForm3(ctx)
                MostrarPaso(Form3, 3)
                Form3.Show()
                Form3.Initialize(ctx, Uid, Form2.getListPersonEmployee())
            Case Else
                Close()
        End Select
    End Sub

    Private Sub BtnBack_Click(sender As Object, e As EventArgs) Handles BtnBack.Click
        If Paso = 2 Then
            MostrarPaso(Nothing, 1)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the step shown in PnlStep; step 1 is the file group alone.
    ''' </summary>
    Private Sub MostrarPaso(frm As Form, nuevoPaso As Integer)
        For Each c As Control In PnlStep.Controls.Cast(Of Control).ToList()
            c.Dispose()
        Next
        Paso = nuevoPaso
        GrpArchivo.Enabled = (Paso = 1)
        BtnBack.Enabled = (Paso = 2)
        BtnNext.Text = If(Paso = 3, "Finalizar", "Siguiente >")
        If frm IsNot Nothing Then
            frm.TopLevel = False
            frm.FormBorderStyle = FormBorderStyle.None
            frm.Dock = DockStyle.Fill
            PnlStep.Controls.Add(frm)
        End If
    End Sub

End Class
