<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GlobalEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
    Public WithEvents OKButton As System.Windows.Forms.Button
    Public WithEvents ALLBUT As System.Windows.Forms.Button
    Public WithEvents ToLine As System.Windows.Forms.ComboBox
    Public WithEvents FromLine As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public Label1 As New System.Collections.Generic.List(Of System.Windows.Forms.Label)
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GlobalEdit))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ALLBUT = New System.Windows.Forms.Button()
        Me.CancelButton_Renamed = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.ToLine = New System.Windows.Forms.ComboBox()
        Me.FromLine = New System.Windows.Forms.ComboBox()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.SSFrame1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SSFrame1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ALLBUT
        '
        Me.ALLBUT.BackColor = System.Drawing.SystemColors.Control
        Me.ALLBUT.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ALLBUT, "ALLBUT")
        Me.ALLBUT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ALLBUT.Name = "ALLBUT"
        Me.ToolTip1.SetToolTip(Me.ALLBUT, resources.GetString("ALLBUT.ToolTip"))
        Me.ALLBUT.UseVisualStyleBackColor = False
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.CancelButton_Renamed, "CancelButton_Renamed")
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'ToLine
        '
        Me.ToLine.BackColor = System.Drawing.SystemColors.Window
        Me.ToLine.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ToLine, "ToLine")
        Me.ToLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ToLine.Name = "ToLine"
        '
        'FromLine
        '
        Me.FromLine.BackColor = System.Drawing.SystemColors.Window
        Me.FromLine.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.FromLine, "FromLine")
        Me.FromLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FromLine.Name = "FromLine"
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
        'SSFrame1
        '
        Me.SSFrame1.Controls.Add(Me.TableLayoutPanel1)
        Me.SSFrame1.Controls.Add(Me.ALLBUT)
        resources.ApplyResources(Me.SSFrame1, "SSFrame1")
        Me.SSFrame1.ForeColor = System.Drawing.Color.Navy
        Me.SSFrame1.Name = "SSFrame1"
        Me.SSFrame1.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.FromLine, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_0, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ToLine, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me._Label1_1, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'GlobalEdit
        '
        Me.AcceptButton = Me.OKButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.SSFrame1)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GlobalEdit"
        Me.ShowInTaskbar = False
        Me.SSFrame1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SSFrame1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
