<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormTests

    <Fact>
    Public Sub NewWindowHasItsStartingState()
        Using form As New frmMain()
            form.Show()
            Application.DoEvents()
            Assert.Equal("No_Name", form.txtName.Text)
            Assert.Equal("50", form.cboRetries.Text)
            Assert.Equal("1000", form.cboTimeOut.Text)
            Assert.Equal("32 b", form.ComboBox1.Text)
            Assert.Equal("Pinguy, v.1.0.0.0", form.Text)
        End Using
    End Sub

End Class
