''' <summary>Asks for the Options password: a masked box, OK and Cancel.</summary>
Public Class frmEnterPassword
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every typed character shows as the mask character. The real text is exposed through
    ''' Password.
    ''' </summary>
    Private ReadOnly txtPassword As New TextBox With {.Name = "txtPassword", .PasswordChar = ChrW(9679), .Bounds = New Rectangle(20, 55, 360, 29)}

    Public Sub New()
        Font = New Font("Microsoft Sans Serif", 14.25!)
        Text = "Password"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(400, 180)
        ' Each button's DialogResult closes ShowDialog with that result. Enter and Esc work
        ' through AcceptButton and CancelButton below.
        Dim btnOK As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(140, 105, 110, 55)}
        Dim btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(270, 105, 110, 55)}
        Controls.AddRange({New Label With {.Text = "Enter the password:", .AutoSize = True, .Location = New Point(16, 20)}, txtPassword, btnOK, btnCancel})
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Returns the typed text whichever button closed the form.
    ''' </summary>
    Public ReadOnly Property Password As String
        Get
            Return txtPassword.Text
        End Get
    End Property

End Class
