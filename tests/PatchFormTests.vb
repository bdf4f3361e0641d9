''' <summary>
''' Opens FrmGSTReportingPatch on a fresh database and an empty VarDsMainPatch. The title must
''' include the company name, the list must hold nine items, all checked, and saving must be
''' enabled. Ticking chkSelUnSelAll on and then off must clear every item, and ticking it again must
''' check them all. The first tick makes the switch to False a real change, whatever the starting
''' state.
''' </summary>
Public Class PatchFormTests
    <Fact>
    Public Sub FormListsEveryPatchReportCheckedAndSelectAllTogglesThem()
        NewDatabase()
        VarDsMainPatch = New DataSet
        Using VarForm As New FrmGSTReportingPatch
            VarForm.Show()
            Assert.Equal("LOGIC GST Patch [Demo Traders]", VarForm.Text)
            Assert.Equal(9, VarForm.lstConfigurations.Items.Count)
            Assert.All(VarForm.lstConfigurations.Items.Cast(Of ListViewItem), Sub(VarItem) Assert.True(VarItem.Checked))
            Assert.True(VarForm.btnSaveReportConfig.Enabled)

            VarForm.chkSelUnSelAll.Checked = True
            VarForm.chkSelUnSelAll.Checked = False
            Assert.All(VarForm.lstConfigurations.Items.Cast(Of ListViewItem), Sub(VarItem) Assert.False(VarItem.Checked))
            VarForm.chkSelUnSelAll.Checked = True
            Assert.All(VarForm.lstConfigurations.Items.Cast(Of ListViewItem), Sub(VarItem) Assert.True(VarItem.Checked))
        End Using
    End Sub
End Class
