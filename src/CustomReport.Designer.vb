<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomReport
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler OPENBUT.Click, AddressOf OPENBUT_ClickEvent
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CANCELBUT As System.Windows.Forms.Button
	Public WithEvents OKBUT As System.Windows.Forms.Button
	Public WithEvents TitleBox As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomReport))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CANCELBUT = New System.Windows.Forms.Button
        Me.OKBUT = New System.Windows.Forms.Button
        Me.TitleBox = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CMDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CMDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.DelCol = New System.Windows.Forms.Button
        Me.AddCol = New System.Windows.Forms.Button
        Me.HELPBUT = New System.Windows.Forms.Button
        Me.SAVEBUT = New System.Windows.Forms.Button
        Me.OPENBUT = New System.Windows.Forms.Button
        Me.CLEARBUT = New System.Windows.Forms.Button
        Me.ColCounter = New System.Windows.Forms.Label
        Me.SSFrame1 = New System.Windows.Forms.GroupBox
        Me.Grid = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SSFrame1.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CANCELBUT
        '
        Me.CANCELBUT.BackColor = System.Drawing.SystemColors.Control
        Me.CANCELBUT.Cursor = System.Windows.Forms.Cursors.Default
        Me.CANCELBUT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CANCELBUT, "CANCELBUT")
        Me.CANCELBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CANCELBUT.Name = "CANCELBUT"
        Me.CANCELBUT.UseVisualStyleBackColor = False
        '
        'OKBUT
        '
        Me.OKBUT.BackColor = System.Drawing.SystemColors.Control
        Me.OKBUT.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OKBUT, "OKBUT")
        Me.OKBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKBUT.Name = "OKBUT"
        Me.OKBUT.UseVisualStyleBackColor = False
        '
        'TitleBox
        '
        Me.TitleBox.AcceptsReturn = True
        Me.TitleBox.BackColor = System.Drawing.SystemColors.Window
        Me.TitleBox.Cursor = System.Windows.Forms.Cursors.IBeam
        resources.ApplyResources(Me.TitleBox, "TitleBox")
        Me.TitleBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TitleBox.Name = "TitleBox"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'DelCol
        '
        Me.DelCol.Image = My.Resources.DELXPsmall
        resources.ApplyResources(Me.DelCol, "DelCol")
        Me.DelCol.Name = "DelCol"
        Me.DelCol.UseVisualStyleBackColor = True
        '
        'AddCol
        '
        resources.ApplyResources(Me.AddCol, "AddCol")
        Me.AddCol.Name = "AddCol"
        Me.AddCol.UseVisualStyleBackColor = True
        '
        'HELPBUT
        '
        resources.ApplyResources(Me.HELPBUT, "HELPBUT")
        Me.HELPBUT.Name = "HELPBUT"
        Me.HELPBUT.UseVisualStyleBackColor = True
        '
        'SAVEBUT
        '
        resources.ApplyResources(Me.SAVEBUT, "SAVEBUT")
        Me.SAVEBUT.Name = "SAVEBUT"
        Me.SAVEBUT.UseVisualStyleBackColor = True
        '
        'OPENBUT
        '
        resources.ApplyResources(Me.OPENBUT, "OPENBUT")
        Me.OPENBUT.Name = "OPENBUT"
        Me.OPENBUT.UseVisualStyleBackColor = True
        '
        'CLEARBUT
        '
        resources.ApplyResources(Me.CLEARBUT, "CLEARBUT")
        Me.CLEARBUT.Name = "CLEARBUT"
        Me.CLEARBUT.UseVisualStyleBackColor = True
        '
        'ColCounter
        '
        Me.ColCounter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.ColCounter, "ColCounter")
        Me.ColCounter.Name = "ColCounter"
        '
        'SSFrame1
        '
        Me.SSFrame1.Controls.Add(Me.Grid)
        Me.SSFrame1.Controls.Add(Me.ColCounter)
        Me.SSFrame1.Controls.Add(Me.DelCol)
        Me.SSFrame1.Controls.Add(Me.AddCol)
        resources.ApplyResources(Me.SSFrame1, "SSFrame1")
        Me.SSFrame1.ForeColor = System.Drawing.Color.Navy
        Me.SSFrame1.Name = "SSFrame1"
        Me.SSFrame1.TabStop = False
        '
        'Grid
        '
        Me.Grid.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.Grid.AutoSearchDelay = 2
        resources.ApplyResources(Me.Grid, "Grid")
        Me.Grid.ColWidthMin = 20
        Me.Grid.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.Grid.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
        Me.Grid.FixedRows = 0
        Me.Grid.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.Grid.Name = "Grid"
        Me.Grid.NodeClosedPicture = Nothing
        Me.Grid.NodeOpenPicture = Nothing
        Me.Grid.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarNone
        Me.Grid.OutlineCol = 0
        Me.Grid.Rows = 4
        Me.Grid.SheetBorder = System.Drawing.SystemColors.WindowFrame
        Me.Grid.StyleInfo = resources.GetString("Grid.StyleInfo")
        Me.Grid.Tree.Column = 0
        Me.Grid.Tree.LineColor = System.Drawing.SystemColors.ControlDark
        Me.Grid.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        Me.Grid.TreeColor = System.Drawing.SystemColors.ControlDark
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TitleBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CLEARBUT)
        Me.Panel1.Controls.Add(Me.OPENBUT)
        Me.Panel1.Controls.Add(Me.HELPBUT)
        Me.Panel1.Controls.Add(Me.SAVEBUT)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Tag = "SSPanel"
        '
        'CustomReport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCELBUT
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SSFrame1)
        Me.Controls.Add(Me.CANCELBUT)
        Me.Controls.Add(Me.OKBUT)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomReport"
        Me.ShowInTaskbar = False
        Me.SSFrame1.ResumeLayout(False)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents DelCol As System.Windows.Forms.Button
	Friend WithEvents AddCol As System.Windows.Forms.Button
	Friend WithEvents HELPBUT As System.Windows.Forms.Button
	Friend WithEvents SAVEBUT As System.Windows.Forms.Button
	Friend WithEvents OPENBUT As System.Windows.Forms.Button
	Friend WithEvents CLEARBUT As System.Windows.Forms.Button
	Friend WithEvents ColCounter As System.Windows.Forms.Label
	Friend WithEvents SSFrame1 As System.Windows.Forms.GroupBox
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public CMDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CMDialog1Save As System.Windows.Forms.SaveFileDialog
#End Region
End Class
