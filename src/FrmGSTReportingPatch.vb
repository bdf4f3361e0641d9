' Lets a supervisor choose GST report configurations from a patch built into the program and save
' the chosen ones. On load, the form checks for supervisor rights and reads the patch through the
' shared module. It then lists each report in the patch's Rpt_Cfg table as a checked item keyed by
' its report code. The save button joins the checked codes into a comma-separated string and
' passes it to ClassSaveGSTReports. A shared in-progress flag stops save and close from running
' while a save is under way.
Imports Logic.NET.Shared
Imports Logic.NET.UI.Controls

Public Class FrmGSTReportingPatch
    ''' <summary>
    ''' True while a save is running; the save and close handlers both exit at once when it is set.
    ''' </summary>
    Dim VarInProgress As Boolean = False
    Dim VarForLoad As Boolean = False
    Private WithEvents ClsSaveGSTReports As ClassSaveGSTReports
    Private Sub FrmGSTReportingPatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            VarForLoad = True
            OpenConnections()
            ' A user who is not a supervisor gets an error, and the form closes before any patch
            ' data is read.
            If ClsLOGICGlobal.IsSupervisorUser = False Then
                MessageBox.Show("Supervisor LogIn Required To Run This Patch.", "Invalid LogIn", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
            ' Stays disabled unless the patch yields at least one report row, so nothing can be
            ' saved from an empty list.
            btnSaveReportConfig.Enabled = False
            Me.Text = "LOGIC GST Patch [" & ClsLOGICGlobal.PropClsCompanyDetails.CompanyName & "]"
            GetReportsFromPatch()
        Catch ex As Exception
            DisplayError(ex)
        Finally
            VarForLoad = False
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the patch. Each Rpt_Cfg row becomes an item whose Name holds
    ''' Rpt_Code, which the save later sends, and whose Text shows Rpt_Name.
    ''' </summary>
    Private Sub GetReportsFromPatch()
        lstConfigurations.Items.Clear()
        If GetGSTPatchFile() = True Then
            Dim VarDtRptCfg As DataTable = GetMasterTable("Rpt_Cfg")
            If VarDtRptCfg.Rows.Count > 0 Then
                For Each VarRow As DataRow In VarDtRptCfg.Rows
                    Dim VarLstView As New ListViewItem
                    VarLstView.Name = VarRow.Item("Rpt_Code")
                    VarLstView.Text = VarRow.Item("Rpt_Name")
                    VarLstView.Checked = True
                    lstConfigurations.Items.Add(VarLstView)
                Next
                btnSaveReportConfig.Enabled = True
            End If
        End If
    End Sub
    Private Sub btnSaveReportConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveReportConfig.Click
        Dim VarRptCodeString As String = ""
        Try
            ' Ignores clicks that arrive while an earlier save is still running.
            If VarInProgress = True Then Exit Sub
            VarInProgress = True
            If lstConfigurations.Items.Count > 0 Then
                For VarI As Integer = 0 To lstConfigurations.Items.Count - 1
                    If lstConfigurations.Items(VarI).Checked = True Then
                        Dim VarRptCode As String = lstConfigurations.Items(VarI).Name
                        ' A comma goes in only before the second and later codes, so checked items
                        ' named 308 and 316 give "308,316".
                        If VarRptCodeString.Trim <> "" Then
                            VarRptCodeString += ","
                        End If
                        VarRptCodeString += VarRptCode
                    End If
                Next
                ' When no item is checked, nothing is saved and no message is shown.
                If VarRptCodeString.Trim <> "" Then
                    ClsSaveGSTReports = New ClassSaveGSTReports
                    ClsSaveGSTReports.SaveGSTReport(VarRptCodeString)
                    MessageBox.Show("GST Reports Settings Saved.", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            DisplayError(ex)
        Finally
            Me.Cursor = Cursors.Default
            ' Cleared in Finally, so a save that fails still lets the form be saved again or
            ' closed.
            VarInProgress = False
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If VarInProgress = True Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the state of the select-all box onto every list item, checking or unchecking them all
    ''' together.
    ''' </summary>
    Private Sub chkSelUnSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelUnSelAll.CheckedChanged
        Try
            Dim VarCheckedValue As Boolean
            If chkSelUnSelAll.Checked = True Then
                VarCheckedValue = True
            Else
                VarCheckedValue = False
            End If
            For VarI As Integer = 0 To lstConfigurations.Items.Count - 1
                lstConfigurations.Items(VarI).Checked = VarCheckedValue
            Next
        Catch ex As Exception
            DisplayError(ex)
        End Try
    End Sub
End Class
