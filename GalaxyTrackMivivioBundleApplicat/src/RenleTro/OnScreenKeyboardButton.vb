Namespace Global.RenleTro

    ''' <summary>A button that opens an on-screen keyboard typing into FocusControl.</summary>
    Public Class OnScreenKeyboardButton
        Inherits UserControl

        ''' <summary>
        ''' Side of one key cell in pixels. The keyboard is 12 cells by 4 rows plus a 2 px margin:
        ''' 676 by 228 client pixels.
        ''' </summary>
        Private Const KEY As Integer = 56
        ''' <summary>
        ''' Stays (0, 0) until PositionKeyboard is called.
        ''' </summary>
        Private _at As Point
        Private _keyboard As Form

        ''' <summary>
        ''' Only a TextBoxBase receives keys. With any other control, or Nothing, typing and Bksp do
        ''' nothing.
        ''' </summary>
        Public Property FocusControl As Control

        Public Sub New()
            Dim b As New Button With {.Dock = DockStyle.Fill, .Text = "Keyboard", .Name = "btnKeyboard"}
            AddHandler b.Click, AddressOf OpenKeyboard
            Controls.Add(b)
        End Sub

        ''' <summary>Where the keyboard's top-left corner goes on the screen.</summary>
        Public Sub PositionKeyboard(ByVal x As Integer, ByVal y As Integer)
            _at = New Point(x, y)
        End Sub

        Private Sub OpenKeyboard(ByVal sender As Object, ByVal e As EventArgs)
            ' One keyboard per button. A closed modeless form is disposed, so the next click after
            ' Close builds a new one.
            If _keyboard IsNot Nothing AndAlso Not _keyboard.IsDisposed Then _keyboard.Activate() : Return
            _keyboard = New Form With {.Text = "Keyboard", .Name = "frmKeyboard", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ShowInTaskbar = False,
                                       .StartPosition = FormStartPosition.Manual, .Font = New Font("Microsoft Sans Serif", 14.25!), .ClientSize = New Size(12 * KEY + 4, 4 * KEY + 4)}
            ' Each character sits in column c of row r. Row 1 has 12 keys and sets the full width.
            Dim rows As String() = {"1234567890", "qwertyuiop-.", "asdfghjkl", "zxcvbnm"}
            For r As Integer = 0 To 3
                For c As Integer = 0 To rows(r).Length - 1
                    ' Single-character keys get no Tag, so Key_Click types the button's current
                    ' text, which Shift may have changed.
                    AddKey(rows(r)(c), Nothing, c, r, 1)
                Next
            Next
            ' The wide keys fill the cells after each row's letters: Bksp in columns 10–11 of row
            ' 0, Shift in 9–11 of row 2, Space in 7–9 and Close in 10–11 of row 3.
            AddKey("Bksp", "Bksp", 10, 0, 2)
            AddKey("Shift", "Shift", 9, 2, 3)
            AddKey("Space", " ", 7, 3, 3)
            AddKey("Close", "Close", 10, 3, 2)
            Dim wa As Rectangle = Screen.GetWorkingArea(_at)
            ' Clamps to the working area of the screen containing _at, so the whole keyboard stays
            ' visible. The top-left corner wins when the form is larger than the area.
            _keyboard.Location = New Point(Math.Max(wa.Left, Math.Min(_at.X, wa.Right - _keyboard.Width)), Math.Max(wa.Top, Math.Min(_at.Y, wa.Bottom - _keyboard.Height)))
            ' Owned by this button's form, so it stays above that form and closes with it.
            _keyboard.Show(FindForm())
        End Sub

        Private Sub AddKey(ByVal text As String, ByVal value As String, ByVal col As Integer, ByVal row As Integer, ByVal width As Integer)
            ' Keys are KEY−2 pixels wide per cell, leaving a 2 px gap. The name uses the Tag value
            ' when there is one.
            Dim b As New Button With {.Text = text, .Tag = value, .Name = "key" & If(value, text), .Bounds = New Rectangle(2 + col * KEY, 2 + row * KEY, width * KEY - 2, KEY - 2)}
            AddHandler b.Click, AddressOf Key_Click
            _keyboard.Controls.Add(b)
        End Sub

        Private Sub Key_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim k As Button = DirectCast(sender, Button)
            Dim tb As TextBoxBase = TryCast(FocusControl, TextBoxBase)
            ' A Tag of Nothing becomes Nothing through CStr and falls to Case Else.
            Select Case CStr(k.Tag)
                Case "Close"
                    _keyboard.Close()
                Case "Shift"
                    For Each c As Control In _keyboard.Controls
                        ' Flips the case of every single-letter key. Digits, "-", "." and the
                        ' multi-character keys are left alone.
                        If c.Text.Length = 1 AndAlso Char.IsLetter(c.Text(0)) Then c.Text = If(Char.IsUpper(c.Text(0)), c.Text.ToLower(), c.Text.ToUpper())
                    Next
                Case "Bksp"
                    If tb Is Nothing Then Return
                    ' With no selection, the character before the caret is selected so that
                    ' clearing SelectedText deletes it. At position 0 nothing is removed. A
                    ' selection is deleted whole.
                    If tb.SelectionLength = 0 AndAlso tb.SelectionStart > 0 Then tb.Select(tb.SelectionStart - 1, 1)
                    tb.SelectedText = ""
                Case Else
                    ' Replaces any selection with the key's Tag (" " for Space) or else its
                    ' visible text.
                    If tb IsNot Nothing Then tb.SelectedText = If(CStr(k.Tag), k.Text)
            End Select
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The keyboard form is not a child control, so it must be disposed here explicitly.
            If disposing AndAlso _keyboard IsNot Nothing Then _keyboard.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
