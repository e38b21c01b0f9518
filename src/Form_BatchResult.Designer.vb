<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_BatchResult
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.batchResult = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'batchResult
        '
        Me.batchResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.batchResult.Name = "batchResult"
        Me.batchResult.TabIndex = 0
        '
        'Form_BatchResult
        '
        Me.ClientSize = New System.Drawing.Size(300, 250)
        Me.Controls.Add(Me.batchResult)
        Me.Name = "Form_BatchResult"
        Me.Text = "Batch"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents batchResult As System.Windows.Forms.ListBox
End Class
