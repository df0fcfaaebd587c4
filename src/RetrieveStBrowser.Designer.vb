<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class RetrieveStBrowser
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
    Public WithEvents txtStatistics As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtStatistics = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtStatistics
        '
        Me.txtStatistics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtStatistics.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatistics.Multiline = True
        Me.txtStatistics.Name = "txtStatistics"
        Me.txtStatistics.ReadOnly = True
        Me.txtStatistics.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtStatistics.TabIndex = 0
        '
        'RetrieveStBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(586, 542)
        Me.Controls.Add(Me.txtStatistics)
        Me.Name = "RetrieveStBrowser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Device Statistics"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
