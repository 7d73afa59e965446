''' <summary>
''' Multiplies each of ten count boxes by the number in its paired label, writes the product into a
''' matching line box and writes the sum of all ten line boxes into TxtTotal. Each count box's
''' TextChanged handler does both steps, so the line and the total follow every keystroke. KeyPress
''' handlers limit what can be typed into the count boxes, and KeyDown handlers pass focus from one
''' count box to the next on Enter. The form is made a child of mdiform when it is built and again
''' when it loads, and Button1 empties every box.
''' </summary>
Public Class NoteCount
    ' The group separator of the regional settings, which FormatNumber writes into the line boxes.
    Private ReadOnly GroupSeparator As String = Globalization.NumberFormatInfo.CurrentInfo.NumberGroupSeparator

    ''' <summary>
    ''' Runs on every change to TxtOne's text, both when typing and when Button1_Click empties the
    ''' box, and then rebuilds the total.
    ''' </summary>
    Private Sub TxtOne_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOne.TextChanged
        ' Commas are stripped from both the count and the label before Val, which reads only up to
        ' the first character it cannot parse. An empty count gives Val 0, so the line shows 0.00.
        ' For example, a count of 4 against a label reading 500 gives 2000, which is written with
        ' two decimals and the regional grouping.
        Txt1.Text = FormatNumber(Val(TxtOne.Text.Replace(",", "")) * Val(Label12.Text.Replace(",", "")), 2)
        ' The total is rebuilt from all ten line boxes each time. Each one has its group separators
        ' stripped first, because FormatNumber may write one and Val stops at the first comma.
        ' For example, "6,000.00" would read as 6 without the Replace. Where the decimal mark is a
        ' comma, Val stops there, which leaves the whole amount, as line values have no fraction.
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub

    ''' <summary>
    ''' Same two steps as TxtOne_TextChanged, with TxtTwo times Label11 going into Txt2. Each
    ''' handler has its own count box, label and line box, so changing one pairing means editing
    ''' that handler alone.
    ''' </summary>
    Private Sub TxtTwo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTwo.TextChanged
        Txt2.Text = FormatNumber(Val(TxtTwo.Text.Replace(",", "")) * Val(Label11.Text.Replace(",", "")), 2)
        ' Adding up all ten lines, rather than adjusting by the change in one line, keeps the
        ' total right whichever box was edited last.
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub

    ''' <summary>
    ''' TxtFive times Label5 goes into Txt5; the label numbers do not follow the box order.
    ''' </summary>
    Private Sub TxtFive_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFive.TextChanged
        Txt5.Text = FormatNumber(Val(TxtFive.Text.Replace(",", "")) * Val(Label5.Text.Replace(",", "")), 2)
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub

    ''' <summary>
    ''' TxtTen times Label1 goes into Txt10.
    ''' </summary>
    Private Sub TxtTen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTen.TextChanged
        Txt10.Text = FormatNumber(Val(TxtTen.Text.Replace(",", "")) * Val(Label1.Text.Replace(",", "")), 2)
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub

    ''' <summary>
    ''' TxtTwenty times Label3 goes into Txt20.
    ''' </summary>
    Private Sub TxtTwenty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTwenty.TextChanged
        Txt20.Text = FormatNumber(Val(TxtTwenty.Text.Replace(",", "")) * Val(Label3.Text.Replace(",", "")), 2)
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub

    ''' <summary>
    ''' TxtFifty times Label2 goes into Txt50.
    ''' </summary>
    Private Sub TxtFifty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFifty.TextChanged
        Txt50.Text = FormatNumber(Val(TxtFifty.Text.Replace(",", "")) * Val(Label2.Text.Replace(",", "")), 2)
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub

    ''' <summary>
    ''' TxtHundred times Label4 goes into Txt100.
    ''' </summary>
    Private Sub TxtHundred_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtHundred.TextChanged
        Txt100.Text = FormatNumber(Val(TxtHundred.Text.Replace(",", "")) * Val(Label4.Text.Replace(",", "")), 2)
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub

    ''' <summary>
    ''' TxtTwoHundrd times Label6 goes into Txt200.
    ''' </summary>
    Private Sub TxtTwoHundrd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTwoHundrd.TextChanged
        Txt200.Text = FormatNumber(Val(TxtTwoHundrd.Text.Replace(",", "")) * Val(Label6.Text.Replace(",", "")), 2)
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub

    ''' <summary>
    ''' TxtFiveHundrd times Label7 goes into Txt500.
    ''' </summary>
    Private Sub TxtFiveHundrd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFiveHundrd.TextChanged
        Txt500.Text = FormatNumber(Val(TxtFiveHundrd.Text.Replace(",", "")) * Val(Label7.Text.Replace(",", "")), 2)
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub

    ''' <summary>
    ''' TxtTwoThousnd times Label8 goes into Txt2000, the last of the ten lines summed into the
    ''' total.
    ''' </summary>
    Private Sub TxtTwoThousnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTwoThousnd.TextChanged
        ' For example, a count of 3 times 2000 gives 6000, displayed as "6,000.00". The total
        ' handler strips that separator before adding it back in.
        Txt2000.Text = FormatNumber(Val(TxtTwoThousnd.Text.Replace(",", "")) * Val(Label8.Text.Replace(",", "")), 2)
        TxtTotal.Text = FormatNumber(Val(Txt1.Text.Replace(GroupSeparator, "")) + Val(Txt2.Text.Replace(GroupSeparator, "")) + Val(Txt5.Text.Replace(GroupSeparator, "")) + Val(Txt10.Text.Replace(GroupSeparator, "")) + Val(Txt20.Text.Replace(GroupSeparator, "")) + Val(Txt50.Text.Replace(GroupSeparator, "")) + Val(Txt100.Text.Replace(GroupSeparator, "")) + Val(Txt200.Text.Replace(GroupSeparator, "")) + Val(Txt500.Text.Replace(GroupSeparator, "")) + Val(Txt2000.Text.Replace(GroupSeparator, "")), 2)
    End Sub
    ''' <summary>
    ''' Enter moves focus along a fixed chain: TxtOne, TxtTwo, TxtFive, TxtTen, TxtTwenty, TxtFifty,
    ''' TxtHundred, TxtTwoHundrd, TxtFiveHundrd, TxtTwoThousnd. Each handler names only the next
    ''' box, so adding a box to the chain means changing the handler of the box before it.
    ''' </summary>
    Private Sub TxtOne_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOne.KeyDown

        ' Only Enter is acted on; every other key is left alone, and e.Handled is not set here.
        If e.KeyCode = Keys.Enter Then
            TxtTwo.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Second link in the chain, from TxtTwo to TxtFive.
    ''' </summary>
    Private Sub TxtTwo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTwo.KeyDown

        If e.KeyCode = Keys.Enter Then
            TxtFive.Focus()
        End If

    End Sub
    Private Sub TxtFive_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFive.KeyDown

        If e.KeyCode = Keys.Enter Then
            TxtTen.Focus()
        End If

    End Sub
    Private Sub TxtTen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTen.KeyDown

        If e.KeyCode = Keys.Enter Then
            TxtTwenty.Focus()
        End If

    End Sub
    Private Sub TxtTwenty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTwenty.KeyDown

        If e.KeyCode = Keys.Enter Then
            TxtFifty.Focus()
        End If

    End Sub
    Private Sub TxtFifty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFifty.KeyDown

        If e.KeyCode = Keys.Enter Then
            TxtHundred.Focus()
        End If

    End Sub
    Private Sub TxtHundred_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtHundred.KeyDown

        If e.KeyCode = Keys.Enter Then
            TxtTwoHundrd.Focus()
        End If

    End Sub
    Private Sub TxtTwoHundrd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTwoHundrd.KeyDown

        If e.KeyCode = Keys.Enter Then
            TxtFiveHundrd.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Last link in the chain: focus goes to TxtTwoThousnd and the chain stops there.
    ''' </summary>
    Private Sub TxtFiveHundrd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtFiveHundrd.KeyDown

        If e.KeyCode = Keys.Enter Then
            TxtTwoThousnd.Focus()
        End If

    End Sub

    ''' <summary>
    ''' InitializeComponent runs first so that the controls exist before the form is given a parent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' A child of the main window before its window is made (set first in Load, Mono makes the window twice).
        MdiParent = mdiform
    End Sub

    ''' <summary>
    ''' Load runs each time the form is shown for the first time, after New has already set the
    ''' parent.
    ''' </summary>
    Private Sub NoteCount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MdiParent = mdiform
        ' Left and Top of 0 put the form in the top-left corner of its parent's client area.
        Me.Left = 0
        Me.Top = 0

    End Sub

    ''' <summary>
    ''' Nothing is saved before closing, because the counts and amounts exist only in the text
    ''' boxes.
    ''' </summary>
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The line boxes are cleared before the count boxes. Clearing a count box that held text fires
    ''' its TextChanged handler, which writes 0.00 back into that count's line box and into
    ''' TxtTotal. So after a click, a line box whose count had text shows 0.00, while the others
    ''' stay empty.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Txt5.Text = ""
        Txt10.Text = ""
        Txt20.Text = ""
        Txt50.Text = ""
        Txt100.Text = ""
        Txt200.Text = ""
        Txt500.Text = ""
        Txt2000.Text = ""
        TxtFive.Text = ""
        TxtTen.Text = ""
        TxtTwenty.Text = ""
        TxtFifty.Text = ""
        TxtHundred.Text = ""
        TxtTwoHundrd.Text = ""
        TxtFiveHundrd.Text = ""
        TxtTwoThousnd.Text = ""
        ' Txt1 and Txt2 are never cleared directly; they change only through the TextChanged
        ' handlers of TxtOne and TxtTwo, which these two lines trigger when the boxes held text.
        TxtOne.Text = ""
        TxtTwo.Text = ""
        ' Cleared last, so the 0.00 written by the count handlers above does not remain in the
        ' total.
        TxtTotal.Text = ""
    End Sub

    ''' <summary>
    ''' Setting e.Handled to True drops the typed character. A key is kept only if it is a digit, a
    ''' backspace, or a . or , typed while the box holds neither of them. For example, typing 12 and
    ''' then . leaves 12., and a later , or . is dropped. sender is an Object, so its Text is read
    ''' late-bound.
    ''' </summary>
    Private Sub TxtFive_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFive.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))

    End Sub

    ''' <summary>
    ''' Same character filter as TxtFive_KeyPress, applied to TxtTen.
    ''' </summary>
    Private Sub TxtTen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTen.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))
    End Sub

    ''' <summary>
    ''' Same filter for TxtTwenty.
    ''' </summary>
    Private Sub TxtTwenty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTwenty.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))
    End Sub

    ''' <summary>
    ''' Same filter for TxtFifty.
    ''' </summary>
    Private Sub TxtFifty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFifty.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))
    End Sub

    ''' <summary>
    ''' Same filter for TxtHundred.
    ''' </summary>
    Private Sub TxtHundred_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtHundred.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))
    End Sub

    ''' <summary>
    ''' Same filter for TxtTwoHundrd.
    ''' </summary>
    Private Sub TxtTwoHundrd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTwoHundrd.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))
    End Sub

    ''' <summary>
    ''' Same filter for TxtFiveHundrd.
    ''' </summary>
    Private Sub TxtFiveHundrd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFiveHundrd.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))
    End Sub

    ''' <summary>
    ''' Same filter for TxtTwoThousnd.
    ''' </summary>
    Private Sub TxtTwoThousnd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTwoThousnd.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))
    End Sub

    ''' <summary>
    ''' Same filter for TxtOne. The check looks at the whole text, not at the selection, so a
    ''' selected . still blocks a new one until it is deleted.
    ''' </summary>
    Private Sub TxtOne_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtOne.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))
    End Sub

    ''' <summary>
    ''' Same filter for TxtTwo, the last of the ten count boxes it covers.
    ''' </summary>
    Private Sub TxtTwo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTwo.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ControlChars.Back Or ((e.KeyChar = "." Or e.KeyChar = ",") And sender.Text.IndexOf(".") = -1 And sender.Text.IndexOf(",") = -1))

    End Sub
End Class
