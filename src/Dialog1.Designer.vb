<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog1
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        questionlabel = New Label()
        OK_Button = New Button()
        Cancel_Button = New Button()
        SuspendLayout()
        ' 
        ' questionlabel
        ' 
        questionlabel.AutoSize = True
        questionlabel.Location = New Point(12, 15)
        questionlabel.Name = "questionlabel"
        questionlabel.Size = New Size(245, 15)
        questionlabel.TabIndex = 0
        questionlabel.Text = "The file holds more than 8 KB. Which half?"
        ' 
        ' OK_Button
        ' 
        OK_Button.DialogResult = DialogResult.OK
        OK_Button.Location = New Point(12, 45)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New Size(120, 30)
        OK_Button.TabIndex = 1
        OK_Button.Text = "Low ROM"
        OK_Button.UseVisualStyleBackColor = True
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.Location = New Point(138, 45)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New Size(120, 30)
        Cancel_Button.TabIndex = 2
        Cancel_Button.Text = "High ROM"
        Cancel_Button.UseVisualStyleBackColor = True
        ' 
        ' Dialog1
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = Cancel_Button
        ClientSize = New Size(270, 87)
        Controls.Add(questionlabel)
        Controls.Add(OK_Button)
        Controls.Add(Cancel_Button)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "Dialog1"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Select ROM"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents questionlabel As Label
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

End Class
