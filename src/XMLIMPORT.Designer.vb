<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XMLImport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents HELPBUT As System.Windows.Forms.Button
    Public WithEvents OK As System.Windows.Forms.Button
    Public WithEvents CANCEL As System.Windows.Forms.Button
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents FileText As System.Windows.Forms.TextBox
    Public WithEvents _BrowseBut_0 As System.Windows.Forms.Button
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents CheckAlign As System.Windows.Forms.CheckBox
    Public WithEvents CheckParcels As System.Windows.Forms.CheckBox
    Public WithEvents CheckPipe As System.Windows.Forms.CheckBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents ProjectName As System.Windows.Forms.TextBox
    Public WithEvents Description As System.Windows.Forms.TextBox
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents List2 As System.Windows.Forms.ListBox
    Public WithEvents ToFileText As System.Windows.Forms.TextBox
    Public WithEvents _BrowseBut_1 As System.Windows.Forms.Button
    Public WithEvents UpdateOption As System.Windows.Forms.RadioButton
    Public WithEvents AsNewOption As System.Windows.Forms.RadioButton
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public CMDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CMDialog1Save As System.Windows.Forms.SaveFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XMLImport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.List2 = New System.Windows.Forms.ListBox()
        Me.HELPBUT = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.CANCEL = New System.Windows.Forms.Button()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckAlign = New System.Windows.Forms.CheckBox()
        Me.AlignPanel = New System.Windows.Forms.Label()
        Me.CheckParcels = New System.Windows.Forms.CheckBox()
        Me.ParcelPanel = New System.Windows.Forms.Label()
        Me.CheckPipe = New System.Windows.Forms.CheckBox()
        Me.PipePanel = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FileText = New System.Windows.Forms.TextBox()
        Me.DescriptionPanel = New System.Windows.Forms.TextBox()
        Me._BrowseBut_0 = New System.Windows.Forms.Button()
        Me.APPLYBUT = New System.Windows.Forms.Button()
        Me.ProjectPanel = New System.Windows.Forms.TextBox()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Description = New System.Windows.Forms.TextBox()
        Me.ProjectName = New System.Windows.Forms.TextBox()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.AsNewOption = New System.Windows.Forms.RadioButton()
        Me.UpdateOption = New System.Windows.Forms.RadioButton()
        Me._BrowseBut_1 = New System.Windows.Forms.Button()
        Me.ApplyExportBut = New System.Windows.Forms.Button()
        Me.ToFileText = New System.Windows.Forms.TextBox()
        Me.CMDialog1Open = New System.Windows.Forms.OpenFileDialog()
        Me.CMDialog1Save = New System.Windows.Forms.SaveFileDialog()
        Me.CheckBox_IsSv = New System.Windows.Forms.CheckBox()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.List1, "List1")
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.Name = "List1"
        Me.List1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ToolTip1.SetToolTip(Me.List1, resources.GetString("List1.ToolTip"))
        '
        'List2
        '
        Me.List2.BackColor = System.Drawing.SystemColors.Window
        Me.List2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.List2, "List2")
        Me.List2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List2.Name = "List2"
        Me.List2.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.List2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.List2, resources.GetString("List2.ToolTip"))
        '
        'HELPBUT
        '
        Me.HELPBUT.BackColor = System.Drawing.SystemColors.Control
        Me.HELPBUT.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.HELPBUT, "HELPBUT")
        Me.HELPBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HELPBUT.Name = "HELPBUT"
        Me.HELPBUT.TabStop = False
        Me.HELPBUT.UseVisualStyleBackColor = False
        '
        'OK
        '
        Me.OK.BackColor = System.Drawing.SystemColors.Control
        Me.OK.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OK, "OK")
        Me.OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OK.Name = "OK"
        Me.OK.UseVisualStyleBackColor = False
        '
        'CANCEL
        '
        Me.CANCEL.BackColor = System.Drawing.SystemColors.Control
        Me.CANCEL.Cursor = System.Windows.Forms.Cursors.Default
        Me.CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CANCEL, "CANCEL")
        Me.CANCEL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CANCEL.Name = "CANCEL"
        Me.CANCEL.UseVisualStyleBackColor = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        resources.ApplyResources(Me.SSTab1, "SSTab1")
        Me.SSTab1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.GroupBox3)
        Me._SSTab1_TabPage0.Controls.Add(Me.GroupBox2)
        Me._SSTab1_TabPage0.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me._SSTab1_TabPage0, "_SSTab1_TabPage0")
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckAlign)
        Me.GroupBox3.Controls.Add(Me.AlignPanel)
        Me.GroupBox3.Controls.Add(Me.CheckParcels)
        Me.GroupBox3.Controls.Add(Me.ParcelPanel)
        Me.GroupBox3.Controls.Add(Me.CheckPipe)
        Me.GroupBox3.Controls.Add(Me.PipePanel)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'CheckAlign
        '
        resources.ApplyResources(Me.CheckAlign, "CheckAlign")
        Me.CheckAlign.BackColor = System.Drawing.SystemColors.Control
        Me.CheckAlign.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckAlign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckAlign.Name = "CheckAlign"
        Me.CheckAlign.UseVisualStyleBackColor = False
        '
        'AlignPanel
        '
        Me.AlignPanel.BackColor = System.Drawing.Color.White
        Me.AlignPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.AlignPanel, "AlignPanel")
        Me.AlignPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AlignPanel.Name = "AlignPanel"
        '
        'CheckParcels
        '
        resources.ApplyResources(Me.CheckParcels, "CheckParcels")
        Me.CheckParcels.BackColor = System.Drawing.SystemColors.Control
        Me.CheckParcels.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckParcels.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckParcels.Name = "CheckParcels"
        Me.CheckParcels.UseVisualStyleBackColor = False
        '
        'ParcelPanel
        '
        Me.ParcelPanel.BackColor = System.Drawing.Color.White
        Me.ParcelPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ParcelPanel, "ParcelPanel")
        Me.ParcelPanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ParcelPanel.Name = "ParcelPanel"
        '
        'CheckPipe
        '
        resources.ApplyResources(Me.CheckPipe, "CheckPipe")
        Me.CheckPipe.BackColor = System.Drawing.SystemColors.Control
        Me.CheckPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckPipe.Name = "CheckPipe"
        Me.CheckPipe.UseVisualStyleBackColor = False
        '
        'PipePanel
        '
        Me.PipePanel.BackColor = System.Drawing.Color.White
        Me.PipePanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.PipePanel, "PipePanel")
        Me.PipePanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PipePanel.Name = "PipePanel"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.List1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FileText)
        Me.GroupBox1.Controls.Add(Me.DescriptionPanel)
        Me.GroupBox1.Controls.Add(Me._BrowseBut_0)
        Me.GroupBox1.Controls.Add(Me.APPLYBUT)
        Me.GroupBox1.Controls.Add(Me.ProjectPanel)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'FileText
        '
        Me.FileText.AcceptsReturn = True
        Me.FileText.BackColor = System.Drawing.SystemColors.Window
        Me.FileText.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.FileText, "FileText")
        Me.FileText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileText.Name = "FileText"
        '
        'DescriptionPanel
        '
        Me.DescriptionPanel.BackColor = System.Drawing.SystemColors.Info
        resources.ApplyResources(Me.DescriptionPanel, "DescriptionPanel")
        Me.DescriptionPanel.Name = "DescriptionPanel"
        Me.DescriptionPanel.ReadOnly = True
        '
        '_BrowseBut_0
        '
        resources.ApplyResources(Me._BrowseBut_0, "_BrowseBut_0")
        Me._BrowseBut_0.BackColor = System.Drawing.SystemColors.Control
        Me._BrowseBut_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._BrowseBut_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BrowseBut_0.Name = "_BrowseBut_0"
        Me._BrowseBut_0.UseVisualStyleBackColor = False
        '
        'APPLYBUT
        '
        resources.ApplyResources(Me.APPLYBUT, "APPLYBUT")
        Me.APPLYBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.APPLYBUT.Name = "APPLYBUT"
        Me.APPLYBUT.UseVisualStyleBackColor = True
        '
        'ProjectPanel
        '
        Me.ProjectPanel.BackColor = System.Drawing.SystemColors.Info
        resources.ApplyResources(Me.ProjectPanel, "ProjectPanel")
        Me.ProjectPanel.Name = "ProjectPanel"
        Me.ProjectPanel.ReadOnly = True
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.GroupBox6)
        Me._SSTab1_TabPage1.Controls.Add(Me.GroupBox5)
        Me._SSTab1_TabPage1.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me._SSTab1_TabPage1, "_SSTab1_TabPage1")
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.CheckBox_IsSv)
        Me.GroupBox6.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Description, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ProjectName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_0, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Description
        '
        Me.Description.AcceptsReturn = True
        Me.Description.BackColor = System.Drawing.SystemColors.Window
        Me.Description.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.Description, "Description")
        Me.Description.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Description.Name = "Description"
        '
        'ProjectName
        '
        Me.ProjectName.AcceptsReturn = True
        Me.ProjectName.BackColor = System.Drawing.SystemColors.Window
        Me.ProjectName.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.ProjectName, "ProjectName")
        Me.ProjectName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ProjectName.Name = "ProjectName"
        '
        '_Label1_1
        '
        resources.ApplyResources(Me._Label1_1, "_Label1_1")
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Name = "_Label1_1"
        '
        '_Label1_0
        '
        resources.ApplyResources(Me._Label1_0, "_Label1_0")
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Name = "_Label1_0"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.List2)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.FlowLayoutPanel1)
        Me.GroupBox4.Controls.Add(Me.ApplyExportBut)
        Me.GroupBox4.Controls.Add(Me.ToFileText)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.ForeColor = System.Drawing.Color.Navy
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.AsNewOption)
        Me.FlowLayoutPanel1.Controls.Add(Me.UpdateOption)
        Me.FlowLayoutPanel1.Controls.Add(Me._BrowseBut_1)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'AsNewOption
        '
        resources.ApplyResources(Me.AsNewOption, "AsNewOption")
        Me.AsNewOption.BackColor = System.Drawing.SystemColors.Control
        Me.AsNewOption.Checked = True
        Me.AsNewOption.Cursor = System.Windows.Forms.Cursors.Default
        Me.AsNewOption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AsNewOption.Name = "AsNewOption"
        Me.AsNewOption.TabStop = True
        Me.AsNewOption.UseVisualStyleBackColor = False
        '
        'UpdateOption
        '
        resources.ApplyResources(Me.UpdateOption, "UpdateOption")
        Me.UpdateOption.BackColor = System.Drawing.SystemColors.Control
        Me.UpdateOption.Cursor = System.Windows.Forms.Cursors.Default
        Me.UpdateOption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UpdateOption.Name = "UpdateOption"
        Me.UpdateOption.TabStop = True
        Me.UpdateOption.UseVisualStyleBackColor = False
        '
        '_BrowseBut_1
        '
        resources.ApplyResources(Me._BrowseBut_1, "_BrowseBut_1")
        Me._BrowseBut_1.BackColor = System.Drawing.SystemColors.Control
        Me._BrowseBut_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._BrowseBut_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._BrowseBut_1.Name = "_BrowseBut_1"
        Me._BrowseBut_1.UseVisualStyleBackColor = False
        '
        'ApplyExportBut
        '
        resources.ApplyResources(Me.ApplyExportBut, "ApplyExportBut")
        Me.ApplyExportBut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ApplyExportBut.Name = "ApplyExportBut"
        Me.ApplyExportBut.UseVisualStyleBackColor = True
        '
        'ToFileText
        '
        Me.ToFileText.AcceptsReturn = True
        Me.ToFileText.BackColor = System.Drawing.SystemColors.Window
        Me.ToFileText.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.ToFileText, "ToFileText")
        Me.ToFileText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ToFileText.Name = "ToFileText"
        '
        'CMDialog1Open
        '
        Me.CMDialog1Open.DefaultExt = "xml"
        resources.ApplyResources(Me.CMDialog1Open, "CMDialog1Open")
        '
        'CMDialog1Save
        '
        Me.CMDialog1Save.DefaultExt = "xml"
        resources.ApplyResources(Me.CMDialog1Save, "CMDialog1Save")
        '
        'CheckBox_IsSv
        '
        resources.ApplyResources(Me.CheckBox_IsSv, "CheckBox_IsSv")
        Me.CheckBox_IsSv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckBox_IsSv.Name = "CheckBox_IsSv"
        Me.CheckBox_IsSv.UseVisualStyleBackColor = True
        '
        'XMLImport
        '
        Me.AcceptButton = Me.OK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCEL
        Me.Controls.Add(Me.HELPBUT)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.CANCEL)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "XMLImport"
        Me.ShowInTaskbar = False
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents APPLYBUT As System.Windows.Forms.Button
    Friend WithEvents ApplyExportBut As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionPanel As System.Windows.Forms.TextBox
    Friend WithEvents ProjectPanel As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents AlignPanel As System.Windows.Forms.Label
    Friend WithEvents ParcelPanel As System.Windows.Forms.Label
    Friend WithEvents PipePanel As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CheckBox_IsSv As System.Windows.Forms.CheckBox
End Class
