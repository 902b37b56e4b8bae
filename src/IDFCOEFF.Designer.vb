<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IDFCOEFF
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
    Public WithEvents FrameInt As System.Windows.Forms.GroupBox
    Public WithEvents IntGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents FrameCoef As System.Windows.Forms.GroupBox
    Public WithEvents CoefGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents FrameInter As System.Windows.Forms.GroupBox
    Public WithEvents InterGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents FrameUnits As System.Windows.Forms.GroupBox
    Public WithEvents USOpt As System.Windows.Forms.RadioButton
    Public WithEvents SIOpt As System.Windows.Forms.RadioButton
    Public WithEvents FileLabel As System.Windows.Forms.Label
    Public WithEvents OpenBut As System.Windows.Forms.Button
    Public WithEvents SaveBut As System.Windows.Forms.Button
    Public WithEvents OKBUT As System.Windows.Forms.Button
    Public WithEvents CANCEL As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IDFCOEFF))
        Me.FrameInt = New System.Windows.Forms.GroupBox
        Me.IntGrid = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.FrameCoef = New System.Windows.Forms.GroupBox
        Me.CoefGrid = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.FrameInter = New System.Windows.Forms.GroupBox
        Me.InterGrid = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.FrameUnits = New System.Windows.Forms.GroupBox
        Me.USOpt = New System.Windows.Forms.RadioButton
        Me.SIOpt = New System.Windows.Forms.RadioButton
        Me.FileLabel = New System.Windows.Forms.Label
        Me.OpenBut = New System.Windows.Forms.Button
        Me.SaveBut = New System.Windows.Forms.Button
        Me.OKBUT = New System.Windows.Forms.Button
        Me.CANCEL = New System.Windows.Forms.Button
        Me.FrameInt.SuspendLayout()
        Me.FrameCoef.SuspendLayout()
        Me.FrameInter.SuspendLayout()
        Me.FrameUnits.SuspendLayout()
        CType(Me.IntGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoefGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InterGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FrameInt
        '
        Me.FrameInt.Controls.Add(Me.IntGrid)
        resources.ApplyResources(Me.FrameInt, "FrameInt")
        Me.FrameInt.ForeColor = System.Drawing.Color.Navy
        Me.FrameInt.Name = "FrameInt"
        Me.FrameInt.TabStop = False
        '
        'IntGrid
        '
        resources.ApplyResources(Me.IntGrid, "IntGrid")
        Me.IntGrid.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.IntGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.IntGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IntGrid.Name = "IntGrid"
        Me.IntGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.IntGrid.TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
        '
        'FrameCoef
        '
        Me.FrameCoef.Controls.Add(Me.CoefGrid)
        resources.ApplyResources(Me.FrameCoef, "FrameCoef")
        Me.FrameCoef.ForeColor = System.Drawing.Color.Navy
        Me.FrameCoef.Name = "FrameCoef"
        Me.FrameCoef.TabStop = False
        '
        'CoefGrid
        '
        resources.ApplyResources(Me.CoefGrid, "CoefGrid")
        Me.CoefGrid.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDNone
        Me.CoefGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CoefGrid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.CoefGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.CoefGrid.Name = "CoefGrid"
        Me.CoefGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.CoefGrid.TabStop = False
        '
        'FrameInter
        '
        Me.FrameInter.Controls.Add(Me.InterGrid)
        resources.ApplyResources(Me.FrameInter, "FrameInter")
        Me.FrameInter.ForeColor = System.Drawing.Color.Navy
        Me.FrameInter.Name = "FrameInter"
        Me.FrameInter.TabStop = False
        '
        'InterGrid
        '
        resources.ApplyResources(Me.InterGrid, "InterGrid")
        Me.InterGrid.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDNone
        Me.InterGrid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InterGrid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.InterGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.InterGrid.Name = "InterGrid"
        Me.InterGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.InterGrid.TabStop = False
        '
        'FrameUnits
        '
        Me.FrameUnits.Controls.Add(Me.USOpt)
        Me.FrameUnits.Controls.Add(Me.SIOpt)
        resources.ApplyResources(Me.FrameUnits, "FrameUnits")
        Me.FrameUnits.ForeColor = System.Drawing.Color.Navy
        Me.FrameUnits.Name = "FrameUnits"
        Me.FrameUnits.TabStop = False
        '
        'USOpt
        '
        resources.ApplyResources(Me.USOpt, "USOpt")
        Me.USOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.USOpt.Name = "USOpt"
        '
        'SIOpt
        '
        resources.ApplyResources(Me.SIOpt, "SIOpt")
        Me.SIOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SIOpt.Name = "SIOpt"
        '
        'FileLabel
        '
        resources.ApplyResources(Me.FileLabel, "FileLabel")
        Me.FileLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FileLabel.Name = "FileLabel"
        '
        'OpenBut
        '
        resources.ApplyResources(Me.OpenBut, "OpenBut")
        Me.OpenBut.Name = "OpenBut"
        Me.OpenBut.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        resources.ApplyResources(Me.SaveBut, "SaveBut")
        Me.SaveBut.Name = "SaveBut"
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'OKBUT
        '
        resources.ApplyResources(Me.OKBUT, "OKBUT")
        Me.OKBUT.Name = "OKBUT"
        Me.OKBUT.UseVisualStyleBackColor = True
        '
        'CANCEL
        '
        Me.CANCEL.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CANCEL, "CANCEL")
        Me.CANCEL.Name = "CANCEL"
        Me.CANCEL.UseVisualStyleBackColor = True
        '
        'IDFCOEFF
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCEL
        Me.Controls.Add(Me.FrameInt)
        Me.Controls.Add(Me.FrameCoef)
        Me.Controls.Add(Me.FrameInter)
        Me.Controls.Add(Me.FrameUnits)
        Me.Controls.Add(Me.FileLabel)
        Me.Controls.Add(Me.OpenBut)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.OKBUT)
        Me.Controls.Add(Me.CANCEL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IDFCOEFF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.IntGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoefGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InterGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameInt.ResumeLayout(False)
        Me.FrameCoef.ResumeLayout(False)
        Me.FrameInter.ResumeLayout(False)
        Me.FrameUnits.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
