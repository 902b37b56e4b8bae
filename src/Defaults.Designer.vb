<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Defaults
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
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
	Public WithEvents HELPBUT As System.Windows.Forms.Button
	Public WithEvents CANCELBUT As System.Windows.Forms.Button
	Public WithEvents OKBUT As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Defaults))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HELPBUT = New System.Windows.Forms.Button()
        Me.CANCELBUT = New System.Windows.Forms.Button()
        Me.OKBUT = New System.Windows.Forms.Button()
        Me.TDBGrid2 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        CType(Me.TDBGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HELPBUT
        '
        Me.HELPBUT.BackColor = System.Drawing.SystemColors.Control
        Me.HELPBUT.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.HELPBUT, "HELPBUT")
        Me.HELPBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HELPBUT.Name = "HELPBUT"
        Me.HELPBUT.UseVisualStyleBackColor = False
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
        'TDBGrid2
        '
        resources.ApplyResources(Me.TDBGrid2, "TDBGrid2")
        Me.TDBGrid2.Images.Add(CType(resources.GetObject("TDBGrid2.Images"), System.Drawing.Image))
        Me.TDBGrid2.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.TDBGrid2.Name = "TDBGrid2"
        Me.TDBGrid2.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid2.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid2.PreviewInfo.ZoomFactor = 75.0R
        Me.TDBGrid2.PrintInfo.PageSettings = CType(resources.GetObject("C1TrueDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid2.RowDivider.Color = CType(resources.GetObject("C1TrueDBGrid1.RowDivider.Color"), System.Drawing.Color)
        Me.TDBGrid2.RowDivider.Style = CType(resources.GetObject("C1TrueDBGrid1.RowDivider.Style"), C1.Win.C1TrueDBGrid.LineStyleEnum)
        Me.TDBGrid2.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.GridNavigation
        Me.TDBGrid2.PropBag = resources.GetString("TDBGrid2.PropBag")
        '
        'Defaults
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCELBUT
        Me.Controls.Add(Me.TDBGrid2)
        Me.Controls.Add(Me.HELPBUT)
        Me.Controls.Add(Me.CANCELBUT)
        Me.Controls.Add(Me.OKBUT)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Defaults"
        Me.ShowInTaskbar = False
        CType(Me.TDBGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents TDBGrid2 As C1.Win.C1TrueDBGrid.C1TrueDBGrid
#End Region
End Class
