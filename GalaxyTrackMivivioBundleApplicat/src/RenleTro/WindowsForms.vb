Namespace Global.RenleTro.Windows.Forms

    ''' <summary>A message box in large text for the touch screen.</summary>
    Public NotInheritable Class BigMessageBox

        ''' <summary>
        ''' Builds a modal form sized to the text and returns the DialogResult of the button
        ''' pressed. Buttons are laid out right-aligned under the text.
        ''' </summary>
        Public Shared Function Show(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal options As MessageBoxOptions) As DialogResult
            Dim results As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : results = {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : results = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case MessageBoxButtons.YesNoCancel : results = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : results = {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.RetryCancel : results = {DialogResult.Retry, DialogResult.Cancel}
                ' MessageBoxButtons.OK and any unlisted value both give a single OK button.
                Case Else : results = {DialogResult.OK}
            End Select
            ' Hand, Stop, Asterisk and Warning share values with the four icons handled below. Any
            ' other value shows no picture.
            Dim ico As Icon = Nothing
            Select Case icon
                Case MessageBoxIcon.Error : ico = SystemIcons.Error
                Case MessageBoxIcon.Question : ico = SystemIcons.Question
                Case MessageBoxIcon.Exclamation : ico = SystemIcons.Exclamation
                Case MessageBoxIcon.Information : ico = SystemIcons.Information
            End Select
            ' With no control box, the dialog can only close through a button, Enter
            ' (AcceptButton) or Esc (CancelButton).
            Using f As New Form With {.Text = caption, .FormBorderStyle = FormBorderStyle.FixedDialog, .ControlBox = False, .ShowInTaskbar = False, .TopMost = True,
                                      .StartPosition = FormStartPosition.CenterScreen, .Font = New Font("Microsoft Sans Serif", 20.0!)}
                Dim x As Integer = 20
                If ico IsNot Nothing Then
                    f.Controls.Add(New PictureBox With {.Image = ico.ToBitmap(), .SizeMode = PictureBoxSizeMode.StretchImage, .Bounds = New Rectangle(20, 20, 48, 48)})
                    ' The text starts 20 px to the right of the 48 px icon.
                    x = 88
                End If
                ' Text wraps at 640 px, and 10 px is added to each side of the measured size.
                Dim sz As Size = TextRenderer.MeasureText(text, f.Font, New Size(640, 0), TextFormatFlags.WordBreak) + New Size(10, 10)
                Dim lbl As New Label With {.Text = text, .Bounds = New Rectangle(New Point(x, 20), sz), .Name = "lblMessage"}
                If (options And MessageBoxOptions.RightAlign) <> 0 Then lbl.TextAlign = ContentAlignment.TopRight
                f.Controls.Add(lbl)
                ' Buttons start 20 px below the taller of the text and the icon.
                Dim top As Integer = 40 + Math.Max(sz.Height, 48)
                ' Wide enough for the text or for 160 px per button, whichever is wider. E.g.
                ' three buttons need at least 500 px.
                f.ClientSize = New Size(Math.Max(x + sz.Width + 20, results.Length * 160 + 20), top + 80)
                For i As Integer = 0 To results.Length - 1
                    Dim b As New Button With {.Text = results(i).ToString(), .DialogResult = results(i), .Name = "btn" & results(i).ToString(),
                                              .Bounds = New Rectangle(f.ClientSize.Width - (results.Length - i) * 160, top, 140, 60)}
                    f.Controls.Add(b)
                    ' Button1, Button2 and Button3 are 0, 256 and 512, so dividing by 256 gives
                    ' the button index. An index beyond the button count leaves no default.
                    If i = CInt(defaultButton) \ 256 Then f.AcceptButton = b : f.ActiveControl = b
                    ' Esc closes with Cancel only where a Cancel button exists. AbortRetryIgnore
                    ' and YesNo have none.
                    If results(i) = DialogResult.Cancel Then f.CancelButton = b
                Next
                ' Using disposes the form and its controls once the dialog returns.
                Return f.ShowDialog()
            End Using
        End Function

    End Class

    ''' <summary>Puts saved values in text boxes, keeps a rule for each and checks it on request.</summary>
    Public Class FormValidator

        ''' <summary>
        ''' One rule per box. Adding the same box again replaces its rule.
        ''' </summary>
        Private ReadOnly _rules As New Dictionary(Of TextBox, Func(Of String, Boolean))

        ''' <summary>Raised before the validator moves the focus to a control.</summary>
        Public Event MovingFocusToControl(ByVal Ctrl As Control)

        Public Sub AddNotBlank(ByVal box As TextBox, ByVal initialValue As String)
            box.Text = initialValue
            ' Text that is only whitespace fails.
            _rules(box) = Function(t As String) t.Trim().Length > 0
        End Sub

        Public Sub AddIPAddress(ByVal box As TextBox, ByVal initialValue As String)
            box.Text = initialValue
            _rules(box) = Function(t As String)
                              Dim ip As System.Net.IPAddress = Nothing
                              Return System.Net.IPAddress.TryParse(t, ip) AndAlso ip.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork AndAlso ip.ToString() = t
                          End Function
        End Sub

        ''' <summary>Applies the box's rule; an invalid box gets the focus.</summary>
        Public Function IsControlValid(ByVal box As TextBox) As Boolean
            ' A box with no rule always counts as valid.
            If Not _rules.ContainsKey(box) OrElse _rules(box)(box.Text) Then Return True
            ' Raised before Focus, so a handler can act before the focus moves.
            RaiseEvent MovingFocusToControl(box)
            box.Focus()
            Return False
        End Function

    End Class

End Namespace
