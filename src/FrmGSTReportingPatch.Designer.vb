<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGSTReportingPatch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGSTReportingPatch))
        Me.tblPanelMain = New Logic.NET.UI.Controls.ucTableLayoutPanel(Me.components)
        Me.lstConfigurations = New System.Windows.Forms.ListView
        Me.colConfiguration = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnSaveReportConfig = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.lblHeader = New System.Windows.Forms.Label
        Me.chkSelUnSelAll = New System.Windows.Forms.CheckBox
        Me.tblPanelMain.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblPanelMain
        '
        Me.tblPanelMain.ColumnCount = 2
        Me.tblPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.17308!))
        Me.tblPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 66.82692!))
        Me.tblPanelMain.Controls.Add(Me.lstConfigurations, 0, 2)
        Me.tblPanelMain.Controls.Add(Me.TableLayoutPanel2, 0, 4)
        Me.tblPanelMain.Controls.Add(Me.lblHeader, 0, 0)
        Me.tblPanelMain.Controls.Add(Me.chkSelUnSelAll, 0, 3)
        Me.tblPanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPanelMain.Location = New System.Drawing.Point(0, 0)
        Me.tblPanelMain.Name = "tblPanelMain"
        Me.tblPanelMain.RowCount = 5
        Me.tblPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tblPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tblPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tblPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tblPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblPanelMain.Size = New System.Drawing.Size(461, 391)
        Me.tblPanelMain.TabIndex = 0
        '
        'lstConfigurations
        '
        Me.lstConfigurations.CheckBoxes = True
        Me.lstConfigurations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colConfiguration})
        Me.tblPanelMain.SetColumnSpan(Me.lstConfigurations, 2)
        Me.lstConfigurations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstConfigurations.GridLines = True
        Me.lstConfigurations.Location = New System.Drawing.Point(3, 64)
        Me.lstConfigurations.Name = "lstConfigurations"
        Me.lstConfigurations.Size = New System.Drawing.Size(455, 259)
        Me.lstConfigurations.TabIndex = 1
        Me.lstConfigurations.UseCompatibleStateImageBehavior = False
        Me.lstConfigurations.View = System.Windows.Forms.View.Details
        '
        'colConfiguration
        '
        Me.colConfiguration.Text = "Report Name"
        Me.colConfiguration.Width = 351
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.tblPanelMain.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSaveReportConfig, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClose, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 354)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(455, 34)
        Me.TableLayoutPanel2.TabIndex = 5
        '
        'btnSaveReportConfig
        '
        Me.btnSaveReportConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSaveReportConfig.Location = New System.Drawing.Point(266, 3)
        Me.btnSaveReportConfig.Name = "btnSaveReportConfig"
        Me.btnSaveReportConfig.Size = New System.Drawing.Size(90, 28)
        Me.btnSaveReportConfig.TabIndex = 0
        Me.btnSaveReportConfig.Text = "&Save"
        Me.btnSaveReportConfig.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnClose.Location = New System.Drawing.Point(362, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 28)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.SteelBlue
        Me.tblPanelMain.SetColumnSpan(Me.lblHeader, 2)
        Me.lblHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.White
        Me.lblHeader.Location = New System.Drawing.Point(3, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(455, 39)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "GST Reports"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSelUnSelAll
        '
        Me.chkSelUnSelAll.AutoSize = True
        Me.chkSelUnSelAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkSelUnSelAll.Location = New System.Drawing.Point(5, 327)
        Me.chkSelUnSelAll.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.chkSelUnSelAll.Name = "chkSelUnSelAll"
        Me.chkSelUnSelAll.Size = New System.Drawing.Size(146, 23)
        Me.chkSelUnSelAll.TabIndex = 2
        Me.chkSelUnSelAll.Text = "Select &All"
        Me.chkSelUnSelAll.UseVisualStyleBackColor = True
        '
        'FrmGSTReportingPatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 391)
        Me.Controls.Add(Me.tblPanelMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGSTReportingPatch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LOGIC GST Reports"
        Me.tblPanelMain.ResumeLayout(False)
        Me.tblPanelMain.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tblPanelMain As Logic.NET.UI.Controls.ucTableLayoutPanel
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSaveReportConfig As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lstConfigurations As System.Windows.Forms.ListView
    Friend WithEvents colConfiguration As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkSelUnSelAll As System.Windows.Forms.CheckBox
End Class
