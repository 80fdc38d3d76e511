Public Class ConnTmpTests
    <Fact>
    Public Sub Combo()
        Ui.Run(Sub()
                   Dim f As New System.Windows.Forms.Form
                   Dim c As New System.Windows.Forms.ComboBox With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList}
                   f.Controls.Add(c)
                   f.Show()
                   Dim n = 0
                   AddHandler c.TextChanged, Sub() n += 1
                   c.Items.Add("a") : c.Items.Add("")
                   c.SelectedIndex = 0
                   Dim n1 = n
                   c.Items.Clear() : c.Items.Add("a") : c.Items.Add("")
                   c.SelectedIndex = 0
                   Dim n2 = n
                   c.SelectedIndex = 1
                   Dim n3 = n
                   f.Close()
                   Throw New Exception(String.Format("{0} {1} {2} text={3}", n1, n2, n3, c.Text))
               End Sub)
    End Sub
End Class
