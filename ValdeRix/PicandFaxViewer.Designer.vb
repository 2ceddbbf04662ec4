<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PicandFaxViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FileName = New System.Windows.Forms.TextBox
        Me.AxPreview1 = New AxPREVIEWLib.AxPreview
        CType(Me.AxPreview1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FileName
        '
        Me.FileName.Dock = System.Windows.Forms.DockStyle.Top
        Me.FileName.Location = New System.Drawing.Point(0, 0)
        Me.FileName.Name = "FileName"
        Me.FileName.Size = New System.Drawing.Size(193, 20)
        Me.FileName.TabIndex = 0
        '
        'AxPreview1
        '
        Me.AxPreview1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxPreview1.Location = New System.Drawing.Point(0, 20)
        Me.AxPreview1.Name = "AxPreview1"
        Me.AxPreview1.Size = New System.Drawing.Size(193, 93)
        Me.AxPreview1.TabIndex = 1
        '
        'PicandFaxViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FileName)
        Me.Name = "PicandFaxViewer"
        Me.Size = New System.Drawing.Size(193, 113)
        CType(Me.AxPreview1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FileName As System.Windows.Forms.TextBox
    Friend WithEvents AxPreview1 As AxPREVIEWLib.AxPreview
End Class
