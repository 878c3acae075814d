''' <summary>
''' About box of the library: its name and version, closed by OK.
''' </summary>
Public Class dlgAbout
    Inherits Form

    Friend WithEvents Label_Name As Label
    Friend WithEvents Label_Version As Label
    Friend WithEvents OK_Button As Button

    Public Sub New()
        Dim asmName As System.Reflection.AssemblyName = GetType(dlgAbout).Assembly.GetName()

        Me.Label_Name = New Label()
        Me.Label_Version = New Label()
        Me.OK_Button = New Button()
        Me.Label_Name.SetBounds(12, 12, 260, 20)
        Me.Label_Name.Text = asmName.Name
        Me.Label_Version.SetBounds(12, 36, 260, 20)
        Me.Label_Version.Text = "Version " & asmName.Version.ToString()
        Me.OK_Button.SetBounds(197, 64, 75, 23)
        Me.OK_Button.Text = "OK"
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.AcceptButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(284, 99)
        Me.Controls.AddRange(New Control() {Me.Label_Name, Me.Label_Version, Me.OK_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "About " & asmName.Name
    End Sub
End Class
