<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImageSize
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents radOriginal As System.Windows.Forms.RadioButton
    Friend WithEvents rad640 As System.Windows.Forms.RadioButton
    Friend WithEvents rad800 As System.Windows.Forms.RadioButton
    Friend WithEvents rad1024 As System.Windows.Forms.RadioButton
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormImageSize))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.radOriginal = New System.Windows.Forms.RadioButton()
        Me.rad640 = New System.Windows.Forms.RadioButton()
        Me.rad800 = New System.Windows.Forms.RadioButton()
        Me.rad1024 = New System.Windows.Forms.RadioButton()
        Me.ButOk = New System.Windows.Forms.Button()
        Me.ButCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'radOriginal
        '
        resources.ApplyResources(Me.radOriginal, "radOriginal")
        Me.radOriginal.Checked = True
        Me.radOriginal.Name = "radOriginal"
        Me.radOriginal.TabStop = True
        '
        'rad640
        '
        resources.ApplyResources(Me.rad640, "rad640")
        Me.rad640.Name = "rad640"
        '
        'rad800
        '
        resources.ApplyResources(Me.rad800, "rad800")
        Me.rad800.Name = "rad800"
        '
        'rad1024
        '
        resources.ApplyResources(Me.rad1024, "rad1024")
        Me.rad1024.Name = "rad1024"
        '
        'ButOk
        '
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButOk.Name = "ButOk"
        '
        'ButCancel
        '
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Name = "ButCancel"
        '
        'FormImageSize
        '
        Me.AcceptButton = Me.ButOk
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.ButCancel
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.ButOk)
        Me.Controls.Add(Me.rad1024)
        Me.Controls.Add(Me.rad800)
        Me.Controls.Add(Me.rad640)
        Me.Controls.Add(Me.radOriginal)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormImageSize"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
