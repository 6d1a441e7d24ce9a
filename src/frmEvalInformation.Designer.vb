<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalInformation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BulletIndent = 5
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(560, 316)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = "Evaluation Guidelines" & Global.Microsoft.VisualBasic.ChrW(10) & "You have a total of" & _
            " 100 contacts that you can convert from ACT! to Outlook. " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "It" & _
            " is advisable that you use this evaluation wisely. A few hints:" & Global.Microsoft.VisualBasic.ChrW(10) & "•" & Global.Microsoft.VisualBasic.ChrW(9) & "Select a sma" & _
            "ll multi-User ACT! database with 30 or less contacts." & Global.Microsoft.VisualBasic.ChrW(10) & "•" & Global.Microsoft.VisualBasic.ChrW(9) & "Make sure the contacts h" & _
            "ave history as well as attachments in the history. " & Global.Microsoft.VisualBasic.ChrW(10) & "•" & Global.Microsoft.VisualBasic.ChrW(9) & "Mak" & _
            "e sure that there is more than 1 user in the database and that each user has mu" & _
            "ltiple todo’s, calls and meetings." & Global.Microsoft.VisualBasic.ChrW(10) & "•" & Global.Microsoft.VisualBasic.ChrW(9) & "The Contact Conversion counter onl" & _
            "y decreases when a new Outlook contact is created. The counter stays the same if" & _
            " no Outlook contact is created. So you can play with the number of users and act" & _
            "ivities to ensure that they come over." & Global.Microsoft.VisualBasic.ChrW(10) & "•" & Global.Microsoft.VisualBasic.ChrW(9) & "Stop the conversion anytime and analy" & _
            "ze the corresponding Outlook contacts for data integrity and consistency. Also, " & _
            "look at the Outlook calendar and/or tasks list." & Global.Microsoft.VisualBasic.ChrW(10) & "•" & Global.Microsoft.VisualBasic.ChrW(9) & "Start with empty Outlook fold" & _
            "ers. "
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(472, 320)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 24)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Continue"
        '
        'frmEvalInformation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 345)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Name = "frmEvalInformation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Evaluation Information"
        Me.ResumeLayout(False)

    End Sub

End Class
