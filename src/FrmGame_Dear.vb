' Runs one betting screen where a user enters up to four five-digit numbers, each with a quantity
' from the series list, and buys them for one of three daily draw sessions. Load indexes the four
' rows' controls into parallel arrays, wires their handlers, and starts a worker thread whose
' results are marshalled back with BeginInvoke to fill the quantity combos and repaint the prize
' panel. TimerTimeLeft then drives the countdown, a series refresh every 300 ticks, and polling
' for each session's result once its draw hour passes. Module-level values such as
' NextDrawSession_Dear, NextDrawTime_Dear, SeriesList_Dear, ResultsCount_Dear and
' DrawTimeReached_Dear are shared between the UI thread and these workers. A purchase builds a
' JSON array of rows, calls API.BuyTicket, and prints the slip through FrmPrint.
Imports Newtonsoft.Json.Linq

Public Class FrmGame_Dear

    ' -----------------------------------------------------------------------
    ' Fields
    ' -----------------------------------------------------------------------

    Private API As New ClsAPI_Dear

    ' Arrays to make row handling easier
    Private AllDigitBoxes() As TextBox = New TextBox(3) {}
    ''' <summary>
    ''' Slot i of each of these four arrays is row i+1 on screen; BuildArrays must fill them before
    ''' any handler or reset touches a row, or indexing returns Nothing.
    ''' </summary>
    Private AllRowNumPanels() As Panel = New Panel(3) {}
    Private AllQtyCombos() As ComboBox = New ComboBox(3) {}
    Private AllPriceLabels() As Label = New Label(3) {}

    ''' <summary>
    ''' One generator is kept for the form's lifetime and reused by RandomizeRow for every digit it
    ''' draws.
    ''' </summary>
    Private rnd As New Random()
    ' The draw hours of the sessions 1, 2 and 3 (1, 6 and 8 PM IST).
    Private ReadOnly DrawHours() As Integer = {13, 18, 20}

    ' Refresh series every 300 ticks = 5 minutes
    Private _seriesRefreshTick As Integer = 0

    ' Session button colors
    Private ReadOnly Color1PM_Active As Color = Color.FromArgb(40, 155, 70)
    ''' <summary>
    ''' Each session button has an active shade and a darker shade; UpdateSessionButtons and
    ''' HighlightSessionButton choose between them from the button's Enabled state.
    ''' </summary>
    Private ReadOnly Color1PM_Disabled As Color = Color.FromArgb(25, 70, 35)
    Private ReadOnly Color6PM_Active As Color = Color.FromArgb(185, 145, 0)
    Private ReadOnly Color6PM_Disabled As Color = Color.FromArgb(80, 62, 0)
    Private ReadOnly Color8PM_Active As Color = Color.FromArgb(185, 45, 45)
    Private ReadOnly Color8PM_Disabled As Color = Color.FromArgb(80, 25, 25)


    ' =======================================================================
    ' Form Load
    ' =======================================================================

    Private Sub FrmGame_Dear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = Title_Dear
        ' Outside debug mode the form stays above other windows.
        If DEBUG_MODE = 0 Then
            Me.TopMost = True
        End If

        LbPhone.Text = ContactPhone_Dear
        LbCurrentDate.Text = IstNow.ToString("dd-MMM-yyyy")
        LbBalance.Text = Format(Balance_Dear, "0.00")

        ' The order matters: the wiring methods and ResetAllRows all index the row arrays, so
        ' BuildArrays has to run first, and the handlers are wired before ResetAllRows so the
        ' reset's text and index changes already update the price labels.
        BuildArrays()
        WireUpPaintHandlers()
        WireUpQtyHandlers()
        WireUpTextBoxHandlers()
        AddColumnHeaders()
        ' Uses whatever SeriesList_Dear holds at this point; if it is empty nothing changes here,
        ' and AfterBackgroundLoad fills the combos once the worker has fetched the series.
        PopulateSeriesComboboxes()
        ResetAllRows()

        EnableDisableGames(PnlGamesList)
        ' Chooses the default session and NextDrawTime_Dear before the timer starts, so the first
        ' tick already has a countdown target.
        UpdateSessionButtons()

        ' Settings and series are fetched on a worker thread so the form can appear without
        ' waiting on the network; as a background thread it does not keep the process alive after
        ' the forms close.
        Dim bgThread As New Threading.Thread(AddressOf BackgroundLoad)
        bgThread.IsBackground = True
        bgThread.Start()

        TimerTimeLeft.Start()
        ' Set only after every setup step above has run, and cleared again in FormClosing.
        GAME_DEAR_LOADED = True

    End Sub


    ' =======================================================================
    ' Build convenience arrays
    ' =======================================================================

    Private Sub BuildArrays()
        ' The handlers derive the row index as Tag minus 1, so each digit box and quantity combo
        ' needs Tag 1 to 4 matching its slot here; each badge panel's Tag is the number it draws.
        AllDigitBoxes(0) = TbDigits_R1
        AllDigitBoxes(1) = TbDigits_R2
        AllDigitBoxes(2) = TbDigits_R3
        AllDigitBoxes(3) = TbDigits_R4

        AllRowNumPanels(0) = PnlRowNum_R1
        AllRowNumPanels(1) = PnlRowNum_R2
        AllRowNumPanels(2) = PnlRowNum_R3
        AllRowNumPanels(3) = PnlRowNum_R4

        AllQtyCombos(0) = CbQty_R1 : AllQtyCombos(1) = CbQty_R2
        AllQtyCombos(2) = CbQty_R3 : AllQtyCombos(3) = CbQty_R4

        AllPriceLabels(0) = LbPrice_R1 : AllPriceLabels(1) = LbPrice_R2
        AllPriceLabels(2) = LbPrice_R3 : AllPriceLabels(3) = LbPrice_R4
    End Sub


    ' =======================================================================
    ' Paint handlers for the prize panel and the row number badges
    ' =======================================================================

    Private Sub WireUpPaintHandlers()
        AddHandler PnlPrizeStructure.Paint, AddressOf PrizePanelPaint

        For i As Integer = 0 To 3
            ' Every badge panel shares this handler; it reads the number to draw from the panel's
            ' Tag, so that Tag must convert with CInt or painting throws.
            AddHandler AllRowNumPanels(i).Paint,
                Sub(s, ev)
                    Dim pnl As Panel = CType(s, Panel)
                    Dim rowNum As Integer = CInt(pnl.Tag.ToString())
                    ev.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                    ' The badge is inset 2 pixels on every side so the antialiased edge is not
                    ' clipped by the panel bounds.
                    Dim r As New Rectangle(2, 2, pnl.Width - 4, pnl.Height - 4)
                    ' Rounded rectangle
                    Dim path As New Drawing2D.GraphicsPath()
                    Dim cr As Integer = 10
                    ' Four 90-degree arcs of diameter 10 are added clockwise from the top-left
                    ' corner; CloseAllFigures joins them with the straight edges, giving a rounded
                    ' rectangle.
                    path.AddArc(r.X, r.Y, cr, cr, 180, 90)
                    path.AddArc(r.Right - cr, r.Y, cr, cr, 270, 90)
                    path.AddArc(r.Right - cr, r.Bottom - cr, cr, cr, 0, 90)
                    path.AddArc(r.X, r.Bottom - cr, cr, cr, 90, 90)
                    path.CloseAllFigures()
                    Dim badgeBrush As New SolidBrush(Color.FromArgb(120, 80, 220))
                    ev.Graphics.FillPath(badgeBrush, path)
                    ' The brush and path are created on every paint, so they are disposed here on
                    ' every paint too.
                    badgeBrush.Dispose() : path.Dispose()
                    ' Draw row number
                    Dim sf As New StringFormat()
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    Dim badgeFont As New Font("Arial", 15, FontStyle.Bold)
                    ev.Graphics.DrawString(rowNum.ToString(), badgeFont,
                                           Brushes.White, New RectangleF(0, 0, pnl.Width, pnl.Height), sf)
                    badgeFont.Dispose() : sf.Dispose()
                End Sub
        Next

    End Sub


    ' =======================================================================
    ' Wire qty combo and textbox events
    ' =======================================================================

    Private Sub WireUpQtyHandlers()
        For i As Integer = 0 To 3
            Dim cb As ComboBox = AllQtyCombos(i)
            AddHandler cb.SelectedIndexChanged,
                Sub(s, e)
                    ' The row comes from the sender's Tag rather than the loop variable, so the
                    ' total is recomputed after the changed row's own price.
                    UpdatePriceLabel(CInt(CType(s, ComboBox).Tag) - 1)
                    UpdateTotalLabel()
                End Sub
        Next
    End Sub


    Private Sub WireUpTextBoxHandlers()
        For i As Integer = 0 To 3
            Dim tb As TextBox = AllDigitBoxes(i)
            AddHandler tb.KeyPress,
                Sub(s, e)
                    ' Only digits and backspace (Chr(8)) are accepted from the keyboard; text set
                    ' in other ways skips KeyPress, which is why RowIsComplete checks the
                    ' characters again.
                    If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> Chr(8) Then e.Handled = True
                End Sub
            AddHandler tb.TextChanged,
                Sub(s, e)
                    ' TextChanged also fires when code sets the text, so RandomizeRow and ResetRow
                    ' update the price labels through this handler as well.
                    Dim rowIdx As Integer = CInt(CType(s, TextBox).Tag) - 1
                    UpdatePriceLabel(rowIdx)
                    UpdateTotalLabel()
                End Sub
        Next
    End Sub


    ' =======================================================================
    ' Add column header labels in the betting area
    ' =======================================================================

    Private Sub AddColumnHeaders()
        Dim leftX As Integer = PnlBettingRow_R1.Left   ' x=10
        ' Headers sit 18 pixels above the bottom of Panel1, the same height as each label.
        Dim headerY As Integer = Panel1.Height - 18

        Dim hdrFont As New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        Dim hdrColor As Color = Color.FromArgb(180, 160, 220)

        Dim hdrTexts() As String = {"Choose Number", "Series", "Amount"}
        ' Offsets are measured from the first betting row's left edge; with the x of 10 noted
        ' above they land at 84, 402 and 542.
        Dim hdrX() As Integer = {leftX + 74, leftX + 392, leftX + 532}
        Dim hdrW() As Integer = {250, 130, 160}

        For i As Integer = 0 To 2
            Dim lbl As New Label()
            lbl.Text = hdrTexts(i)
            lbl.Font = hdrFont
            lbl.ForeColor = hdrColor
            lbl.BackColor = Color.Transparent
            lbl.Location = New Point(hdrX(i), headerY)
            lbl.Size = New Size(hdrW(i), 18)
            lbl.TextAlign = ContentAlignment.MiddleLeft
            Panel1.Controls.Add(lbl)
            ' BringToFront keeps the new labels above controls already in Panel1.
            lbl.BringToFront()
        Next
    End Sub


    ' =======================================================================
    ' Find a series from SeriesList_Dear by quantity
    ' =======================================================================

    Private Function FindSeries(ByVal qty As Integer) As ClsAPI_Dear.StructDearSeries
        ' Linear search that returns the first series whose Quantity equals qty, so if quantities
        ' repeat the earlier entry wins.
        For Each s As ClsAPI_Dear.StructDearSeries In SeriesList_Dear
            If s.Quantity = qty Then Return s
        Next
        ' Callers treat Quantity not above 0 as not found and fall back to PriceMap_Dear, then
        ' TicketPrice_Dear, so a series with quantity 0 is handled as missing too.
        Return Nothing ' returns default StructDearSeries (Quantity = 0)
    End Function


    ' =======================================================================
    ' Update price label for one row
    ' =======================================================================

    Private Sub UpdatePriceLabel(ByVal rowIdx As Integer)
        ' Price comes from the first source that knows the quantity: the matching series, then
        ' PriceMap_Dear, then qty times TicketPrice_Dear. With a series of quantity 5,
        ' PricePerTicket 10 and TotalPrice 50, choosing 5 shows "5×10 ₹50".
        Dim cb As ComboBox = AllQtyCombos(rowIdx)
        Dim lbl As Label = AllPriceLabels(rowIdx)

        ' Hide if digits empty or no qty selected
        If AllDigitBoxes(rowIdx).Text.Length = 0 OrElse cb.SelectedIndex < 0 Then
            lbl.Visible = False
            Return
        End If

        lbl.Visible = True
        ' Combo items are the quantities stored as text, so CInt turns the selection back into a
        ' number.
        Dim qty As Integer = CInt(cb.SelectedItem.ToString())
        Dim s As ClsAPI_Dear.StructDearSeries = FindSeries(qty)
        If s.Quantity > 0 Then
            ' CInt rounds PricePerTicket to a whole number for display, while TotalPrice is shown
            ' as it stands.
            Dim pricePerTicket As Integer = CInt(s.PricePerTicket)
            lbl.Text = qty.ToString() & "×" & pricePerTicket.ToString() & " ₹" & s.TotalPrice.ToString()
        ElseIf PriceMap_Dear.ContainsKey(qty) Then
            lbl.Text = "₹" & PriceMap_Dear(qty).ToString()
        ElseIf TicketPrice_Dear > 0 Then
            lbl.Text = "₹" & (qty * TicketPrice_Dear).ToString()
        End If
    End Sub


    ' =======================================================================
    ' Update total label
    ' =======================================================================

    Private Sub UpdateTotalLabel()
        ' Adds up only rows that RowIsComplete accepts and that have a quantity, with the same
        ' three-source price order as UpdatePriceLabel. Example: a row of quantity 5 with series
        ' TotalPrice 50 plus a row of quantity 10 found only in PriceMap_Dear at 95 gives "₹145".
        Dim total As Integer = 0
        For i As Integer = 0 To 3
            If AllQtyCombos(i).SelectedIndex >= 0 AndAlso RowIsComplete(i) Then
                Dim qty As Integer = CInt(AllQtyCombos(i).SelectedItem.ToString())
                Dim s As ClsAPI_Dear.StructDearSeries = FindSeries(qty)
                If s.Quantity > 0 Then
                    total += s.TotalPrice
                ElseIf PriceMap_Dear.ContainsKey(qty) Then
                    total += PriceMap_Dear(qty)
                Else
                    ' Unlike UpdatePriceLabel, this last fallback adds even when TicketPrice_Dear
                    ' is zero, contributing nothing for that row.
                    total += qty * TicketPrice_Dear
                End If
            End If
        Next
        LbTotal.Text = "₹" & total.ToString()
    End Sub


    ' =======================================================================
    ' Populate series comboboxes from SeriesList_Dear
    ' =======================================================================

    Private Sub PopulateSeriesComboboxes()
        ' An empty list leaves the combos as they are, so a refresh that returned no series keeps
        ' the existing items.
        If SeriesList_Dear.Count = 0 Then Exit Sub

        For i As Integer = 0 To 3
            Dim prevText As String = ""
            ' The selected quantity text is remembered so a refresh keeps each row's choice when
            ' that quantity still exists.
            If Not AllQtyCombos(i).SelectedIndex < 0 Then prevText = AllQtyCombos(i).SelectedItem.ToString()

            AllQtyCombos(i).Items.Clear()
            For Each s As ClsAPI_Dear.StructDearSeries In SeriesList_Dear
                AllQtyCombos(i).Items.Add(s.Quantity.ToString())
            Next

            ' FindStringExact matches the whole quantity text; if that quantity is gone from the
            ' new list, the row falls back to the first item.
            Dim newIdx As Integer = AllQtyCombos(i).FindStringExact(prevText)
            If newIdx < 0 Then newIdx = 0
            ' Items.Clear leaves SelectedIndex at -1, so setting it here always raises
            ' SelectedIndexChanged and the row's price and the total are recomputed.
            If AllQtyCombos(i).Items.Count > 0 Then AllQtyCombos(i).SelectedIndex = newIdx
        Next
    End Sub


    ' =======================================================================
    ' Helper — does the row have exactly 5 digits?
    ' =======================================================================

    Private Function RowIsComplete(ByVal rowIdx As Integer) As Boolean
        ' True only for exactly five characters each in "0" to "9"; Char.IsDigit in the KeyPress
        ' filter also admits other Unicode digits, which this check rejects. "04817" passes,
        ' "4817" does not.
        Return AllDigitBoxes(rowIdx).Text.Length = 5 AndAlso AllDigitBoxes(rowIdx).Text.All(Function(ch) ch >= "0"c AndAlso ch <= "9"c)
    End Function


    ' =======================================================================
    ' Random helpers
    ' =======================================================================

    Private Sub RandomizeRow(ByVal rowIdx As Integer)
        ' Each of the five digits is drawn from 0 to 9 (the upper bound of Next is exclusive) and
        ' appended as text, so leading zeros are kept, as in "04817".
        Dim num As String = ""
        For d As Integer = 1 To 5
            num &= rnd.Next(0, 10).ToString()
        Next
        AllDigitBoxes(rowIdx).Text = num
        UpdatePriceLabel(rowIdx)
        UpdateTotalLabel()
    End Sub


    Private Sub ResetRow(ByVal rowIdx As Integer)
        ' Clearing the text raises TextChanged, which hides the price label and updates the total
        ' through the handler.
        AllDigitBoxes(rowIdx).Text = ""
        ' Every reset row returns to the first quantity in the list.
        AllQtyCombos(rowIdx).SelectedIndex = 0
        AllPriceLabels(rowIdx).Text = ""
        AllPriceLabels(rowIdx).Visible = False
    End Sub


    Private Sub ResetAllRows()
        For i As Integer = 0 To 3
            ResetRow(i)
        Next
        ' The total is set directly because every row is now empty.
        LbTotal.Text = "₹0"
    End Sub


    ' =======================================================================
    ' Background load of game settings and series
    ' =======================================================================

    Private Delegate Sub UpdateUIDelegate()

    ''' <summary>
    ''' Runs off the UI thread; form controls are touched only in AfterBackgroundLoad, which
    ''' BeginInvoke queues onto the form's own thread.
    ''' </summary>
    Private Sub BackgroundLoad()
        Try
            API.GetGameSettings()
            API.GetSeries()
            ' Reached only when both API calls return without throwing; if either throws, the UI
            ' is not updated and the message is printed only in debug mode.
            Me.BeginInvoke(New UpdateUIDelegate(AddressOf AfterBackgroundLoad))
        Catch ex As Exception
            If DEBUG_MODE <> 0 Then Debug.Print("Dear BackgroundLoad exception: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Called on its own worker thread from the timer tick; it repopulates the combos but leaves
    ''' the balance, session buttons and prize panel alone.
    ''' </summary>
    Private Sub RefreshSeries()
        Try
            API.GetSeries()
            Me.BeginInvoke(New UpdateUIDelegate(AddressOf PopulateSeriesComboboxes))
        Catch ex As Exception
            If DEBUG_MODE <> 0 Then Debug.Print("Dear RefreshSeries exception: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once the worker's calls have finished, so the balance, series, session
    ''' choice and prize amounts shown here are the freshly loaded values.
    ''' </summary>
    Private Sub AfterBackgroundLoad()
        LbBalance.Text = Format(Balance_Dear, "0.00")
        PopulateSeriesComboboxes()
        For i As Integer = 0 To 3
            If Not AllQtyCombos(i).SelectedIndex < 0 Then UpdatePriceLabel(i)
        Next
        UpdateSessionButtons()
        PnlPrizeStructure.Invalidate() ' Repaint prize panel with prize data
    End Sub


    ' =======================================================================
    ' Paint the prize-structure panel
    ' =======================================================================

    Private Sub PrizePanelPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
        ' Layout: a title band, a separator at y 40, then five equal rows from y 45, each with a
        ' numbered ball, rank, match text and right-aligned amount.
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim rankLabels() As String = {"1st Prize", "2nd Prize", "3rd Prize", "4th Prize", "5th Prize"}
        Dim matchDesc() As String = {"All 5 numbers match", "5 digits match", "Last 4 digits", "Last 4 digits", "Last 4 digits"}
        Dim ballColors() As Color = {
            Color.FromArgb(255, 190, 0),    ' gold
            Color.FromArgb(150, 80, 230),   ' purple
            Color.FromArgb(50, 130, 220),   ' blue
            Color.FromArgb(50, 130, 220),
            Color.FromArgb(50, 130, 220)
        }

        Dim pnl As Panel = CType(sender, Panel)
        Dim W As Integer = pnl.Width

        ' --- Title at top of panel ---
        Dim titleFont As New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
        Dim titleSF As New StringFormat()
        titleSF.Alignment = StringAlignment.Center
        Using titleBrush As New SolidBrush(Color.FromArgb(200, 160, 255))
            g.DrawString("PRIZE STRUCTURE", titleFont, titleBrush,
                         New RectangleF(0, 8, W, 28), titleSF)
        End Using
        titleFont.Dispose() : titleSF.Dispose()

        ' thin separator below title
        Using titlePen As New Pen(Color.FromArgb(80, 60, 140), 1)
            g.DrawLine(titlePen, 8, 40, W - 8, 40)
        End Using

        ' Each prize row occupies equal height
        Dim rowH As Integer = CInt((pnl.Height - 45) / 5)
        Dim rowStartY As Integer = 45

        For i As Integer = 0 To 4
            Dim yTop As Integer = rowStartY + i * rowH
            Dim c As Color = ballColors(i)

            ' 1st prize row gets a highlighted background
            If i = 0 Then
                Using hlBrush As New SolidBrush(Color.FromArgb(40, 255, 190, 0))
                    g.FillRectangle(hlBrush, 4, yTop, W - 8, rowH - 2)
                End Using
            End If

            ' Ball (big filled circle with number)
            Dim ballY As Integer = yTop + CInt((rowH - 52) / 2)
            Using ballBrush As New SolidBrush(c)
                g.FillEllipse(ballBrush, 8, ballY, 52, 52)
            End Using

            Dim ballSF As New StringFormat()
            ballSF.Alignment = StringAlignment.Center
            ballSF.LineAlignment = StringAlignment.Center
            Using ballFont As New Font("Arial", 18, FontStyle.Bold)
                g.DrawString((i + 1).ToString(),
                             ballFont,
                             Brushes.White,
                             New RectangleF(8, ballY, 52, 52), ballSF)
            End Using
            ballSF.Dispose()

            ' Rank label
            Using rankFont As New Font("Microsoft Sans Serif", 10, FontStyle.Bold), rankBrush As New SolidBrush(c)
                g.DrawString(rankLabels(i),
                             rankFont,
                             rankBrush,
                             New PointF(68, yTop + 10))
            End Using

            ' Match description
            Using descFont As New Font("Microsoft Sans Serif", 8, FontStyle.Regular), descBrush As New SolidBrush(Color.FromArgb(160, 160, 185))
                g.DrawString(matchDesc(i),
                             descFont,
                             descBrush,
                             New PointF(68, yTop + 30))
            End Using

            ' Prize amount (right-aligned)
            Dim amtStr As String = "₹" & String.Format("{0:N0}", PrizeAmounts_Dear(i))
            Dim amtSF As New StringFormat()
            amtSF.Alignment = StringAlignment.Far
            amtSF.LineAlignment = StringAlignment.Center
            Using amtFont As New Font("Microsoft Sans Serif", 13, FontStyle.Bold), amtBrush As New SolidBrush(Color.FromArgb(255, 210, 60))
                g.DrawString(amtStr,
                             amtFont,
                             amtBrush,
                             New RectangleF(68, yTop + 48, W - 76, 28), amtSF)
            End Using
            amtSF.Dispose()

            ' Separator (not below last row)
            If i < 4 Then
                Using rowPen As New Pen(Color.FromArgb(60, 50, 110), 1)
                    g.DrawLine(rowPen,
                               8, yTop + rowH - 1, W - 8, yTop + rowH - 1)
                End Using
            End If
        Next
    End Sub


    ' =======================================================================
    ' Update session buttons — disable past draws
    ' =======================================================================

    Private Sub UpdateSessionButtons()
        ' Sales for each session close 15 minutes before its draw hour, giving cutoffs of 12:45,
        ' 17:45 and 19:45, the same 15 minutes DoBuyTicket and the countdown subtract.
        Dim nowTime As TimeSpan = IstNow.TimeOfDay

        Dim time1PM_Session As New TimeSpan(12, 45, 0)
        Dim time6PM_Session As New TimeSpan(17, 45, 0)
        Dim time8PM_Session As New TimeSpan(19, 45, 0)

        ' Only the time of day is compared, so after midnight all three sessions are enabled
        ' again.
        Btn1PM.Enabled = (nowTime < time1PM_Session)
        Btn6PM.Enabled = (nowTime < time6PM_Session)
        Btn8PM.Enabled = (nowTime < time8PM_Session)

        Btn1PM.BackColor = If(Btn1PM.Enabled, Color1PM_Active, Color1PM_Disabled)
        Btn6PM.BackColor = If(Btn6PM.Enabled, Color6PM_Active, Color6PM_Disabled)
        Btn8PM.BackColor = If(Btn8PM.Enabled, Color8PM_Active, Color8PM_Disabled)

        ' Default selection: first non-disabled session
        Dim firstSession As Integer = 0
        ' At 14:00 the 1 PM button is disabled and 6 PM is the first enabled, so session 2 is
        ' chosen with a draw time of 18:00 today.
        If Btn1PM.Enabled Then
            firstSession = 1
        ElseIf Btn6PM.Enabled Then
            firstSession = 2
        ElseIf Btn8PM.Enabled Then
            firstSession = 3
        End If

        ' Each call resets the selection to the earliest open session and restores plain colours,
        ' replacing any session the user clicked.
        NextDrawSession_Dear = firstSession
        Select Case firstSession
            Case 1
                LbCurrentDraw.Text = "1 PM Draw"
                NextDrawTime_Dear = New DateTime(IstNow.Year, IstNow.Month, IstNow.Day, 13, 0, 0)
            Case 2
                LbCurrentDraw.Text = "6 PM Draw"
                NextDrawTime_Dear = New DateTime(IstNow.Year, IstNow.Month, IstNow.Day, 18, 0, 0)
            Case 3
                LbCurrentDraw.Text = "8 PM Draw"
                NextDrawTime_Dear = New DateTime(IstNow.Year, IstNow.Month, IstNow.Day, 20, 0, 0)
            Case Else
                ' After 19:45 the session is 0 and NextDrawTime_Dear keeps its last value;
                ' DoBuyTicket refuses purchases while the session is 0.
                LbCurrentDraw.Text = "No Draw Today"
                LbTimeLeft.Text = "Closed"
        End Select
    End Sub


    ' =======================================================================
    ' Update time display + countdown
    ' =======================================================================

    Private Sub UpdateTimeDisplay()
        LbTime.Text = IstNow.ToString("hh:mm:ss tt")
        LbCurrentDate.Text = IstNow.ToString("dd-MMM-yyyy")

        If NextDrawSession_Dear > 0 Then
            Dim closingTime As DateTime = NextDrawTime_Dear.AddMinutes(-15) ' ticket purchase cutoff
            Dim timeLeft As TimeSpan = closingTime - IstNow
            If timeLeft.TotalSeconds > 0 Then
                ' Hours come from Floor of TotalHours while minutes and seconds are components; at
                ' 10:20:05 before a 13:00 draw the cutoff is 12:45:00 and the label reads
                ' "02:24:55".
                LbTimeLeft.Text = String.Format("{0:00}:{1:00}:{2:00}", CInt(Math.Floor(timeLeft.TotalHours)), timeLeft.Minutes, timeLeft.Seconds)
                LbTimeLeft.ForeColor = Color.FromArgb(255, 100, 100)
            Else
                LbTimeLeft.Text = "Closed"
                LbTimeLeft.ForeColor = Color.Gray
                ' When the cutoff passes, the selection moves on to the next open draw. If none is
                ' left, the session becomes 0 and the Else below checks again each tick, so the
                ' next day's draws open.
                UpdateSessionButtons()
            End If
        Else
            UpdateSessionButtons()
        End If
    End Sub


    ' =======================================================================
    ' Timer tick
    ' =======================================================================

    Private Sub TimerTimeLeft_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTimeLeft.Tick
        UpdateTimeDisplay()

        ' Refresh series every 5 minutes
        _seriesRefreshTick += 1
        ' Counts ticks rather than elapsed time; each refresh runs RefreshSeries on a new
        ' background thread.
        If _seriesRefreshTick >= 300 Then
            _seriesRefreshTick = 0
            Dim t As New Threading.Thread(AddressOf RefreshSeries)
            t.IsBackground = True
            t.Start()
        End If

        ' When a session's draw time passes, the results read so far are the sessions before it;
        ' its own result is then asked for until the server has drawn it.
        Static LastTick As DateTime = IstNow
        ' Detects the tick on which the hour crosses a draw hour. Going from 17:59:59 to 18:00:00
        ' matches i = 1, so ResultsCount_Dear becomes 1 and a fetch is requested; LastTick starts
        ' at the first tick's time, so opening the form after a draw does not trigger one.
        For i As Integer = 0 To 2
            If LastTick.Hour < DrawHours(i) And IstNow.Hour >= DrawHours(i) Then ResultsCount_Dear = i : DrawTimeReached_Dear = True
        Next
        LastTick = IstNow
        ' The flag is cleared before the thread starts and only FetchResult sets it again on
        ' failure, so no new fetch begins while one is still running.
        If DrawTimeReached_Dear Then
            DrawTimeReached_Dear = False
            Dim r As New Threading.Thread(AddressOf FetchResult) With {.IsBackground = True}
            r.Start()
        End If
    End Sub

    ''' <summary>
    ''' Reads today's results off the UI thread. When the new session's result is in, the balance is
    ''' read back and FrmResultAnim_Dear plays it; else DrawTimeReached_Dear is set again for the
    ''' next tick.
    ''' </summary>
    Private Sub FetchResult()
        ' Uses its own ClsAPI_Dear instance rather than the form's API field.
        Dim ResultsAPI As New ClsAPI_Dear
        Dim Before As Integer = ResultsCount_Dear
        ' Success needs GetResults to return True with ResultsCount_Dear raised above Before,
        ' meaning a newer session's result arrived, and GetUser to succeed; AndAlso stops at the
        ' first failed step.
        If ResultsAPI.GetResults() AndAlso ResultsCount_Dear > Before AndAlso ResultsAPI.GetUser() Then
            Me.BeginInvoke(New UpdateUIDelegate(AddressOf ShowResult))
        Else
            ' Restores the count the tick set and raises the flag, so the next tick starts another
            ' attempt.
            ResultsCount_Dear = Before : DrawTimeReached_Dear = True
        End If
    End Sub

    Private Sub ShowResult()
        LbBalance.Text = Format(Balance_Dear, "0.00")
        ' Shows the last counted result, at index ResultsCount_Dear - 1.
        Dim R As ClsAPI_Dear.StructDearResult = ResultsList_Dear(ResultsCount_Dear - 1)
        ' Session 1 to 3 indexes DrawHours, so session 2 gives 18:00 of today's date.
        Dim Anim As New FrmResultAnim_Dear With {.DrawTime = Today.AddHours(DrawHours(R.Session - 1))}
        ' Copies the five drawn digits into the animation form before it is shown.
        For d As Integer = 0 To 4 : Anim.DrawDigits(d) = CInt(R.Numbers(d)) : Next
        Anim.Show()
    End Sub


    ' =======================================================================
    ' Randomize buttons
    ' =======================================================================

    Private Sub BtnRandom_R1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRandom_R1.Click
        RandomizeRow(0)
    End Sub

    Private Sub BtnRandom_R2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRandom_R2.Click
        RandomizeRow(1)
    End Sub

    Private Sub BtnRandom_R3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRandom_R3.Click
        RandomizeRow(2)
    End Sub

    Private Sub BtnRandom_R4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRandom_R4.Click
        RandomizeRow(3)
    End Sub


    ' =======================================================================
    ' Session buttons
    ' =======================================================================

    Private Sub Btn1PM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn1PM.Click
        ' A manual choice sets the same values as UpdateSessionButtons; disabled buttons cannot be
        ' clicked, and the next UpdateSessionButtons call replaces this choice.
        NextDrawSession_Dear = 1
        NextDrawTime_Dear = New DateTime(IstNow.Year, IstNow.Month, IstNow.Day, 13, 0, 0)
        LbCurrentDraw.Text = "1 PM Draw"
        HighlightSessionButton(1)
    End Sub

    Private Sub Btn6PM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn6PM.Click
        NextDrawSession_Dear = 2
        NextDrawTime_Dear = New DateTime(IstNow.Year, IstNow.Month, IstNow.Day, 18, 0, 0)
        LbCurrentDraw.Text = "6 PM Draw"
        HighlightSessionButton(2)
    End Sub

    Private Sub Btn8PM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn8PM.Click
        NextDrawSession_Dear = 3
        NextDrawTime_Dear = New DateTime(IstNow.Year, IstNow.Month, IstNow.Day, 20, 0, 0)
        LbCurrentDraw.Text = "8 PM Draw"
        HighlightSessionButton(3)
    End Sub

    ''' <summary>
    ''' The chosen session gets a brighter shade; the other two get their active or disabled shade
    ''' according to Enabled.
    ''' </summary>
    Private Sub HighlightSessionButton(ByVal session As Integer)
        Dim activeColor1 As Color = Color.FromArgb(60, 200, 90)
        Dim activeColor6 As Color = Color.FromArgb(230, 185, 0)
        Dim activeColor8 As Color = Color.FromArgb(230, 65, 65)

        Btn1PM.BackColor = If(session = 1, activeColor1, If(Btn1PM.Enabled, Color1PM_Active, Color1PM_Disabled))
        Btn6PM.BackColor = If(session = 2, activeColor6, If(Btn6PM.Enabled, Color6PM_Active, Color6PM_Disabled))
        Btn8PM.BackColor = If(session = 3, activeColor8, If(Btn8PM.Enabled, Color8PM_Active, Color8PM_Disabled))
    End Sub


    ' =======================================================================
    ' Buy ticket
    ' =======================================================================

    Private Sub BtnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuy.Click
        DoBuyTicket()
    End Sub

    Private Sub FrmGame_Dear_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F12 Then
            DoBuyTicket()
        End If
    End Sub

    ''' <summary>
    ''' Shared by the Buy button and F12.
    ''' </summary>
    Private Sub DoBuyTicket()
        If NextDrawSession_Dear = 0 Then
            MsgBox("No draw session available. All sessions are closed.", MsgBoxStyle.Exclamation, Title_Dear)
            Exit Sub
        End If

        Dim closingTime As DateTime = NextDrawTime_Dear.AddMinutes(-15)
        ' The cutoff is checked again here because the countdown only updates once per tick.
        If IstNow >= closingTime Then
            MsgBox("Ticket purchase is closed for this draw.", MsgBoxStyle.Exclamation, Title_Dear)
            Exit Sub
        End If

        ' Build rows JArray from all complete rows with a selected quantity
        Dim allRows As New JArray()
        Dim allNumbers As New List(Of String)()

        For i As Integer = 0 To 3
            ' Incomplete rows and rows with no quantity are skipped without error; only an
            ' all-empty entry is refused below.
            If Not RowIsComplete(i) Then Continue For
            If AllQtyCombos(i).SelectedIndex < 0 Then Continue For

            Dim num As String = AllDigitBoxes(i).Text

            ' Duplicate check
            If allNumbers.Contains(num) Then
                ' A number repeated in two rows cancels the whole purchase, even with different
                ' quantities, and the message names the later row.
                MsgBox("Duplicate number combination in rows. Please change row " & (i + 1).ToString() & ".",
                       MsgBoxStyle.Exclamation, Title_Dear)
                Exit Sub
            End If
            allNumbers.Add(num)

            Dim qty As Integer = CInt(AllQtyCombos(i).SelectedItem.ToString())

            ' Each digit is sent as an integer, so "04817" with quantity 5 becomes
            ' {"nums":[0,4,8,1,7],"qty":5}.
            Dim nums As New JArray()
            For d As Integer = 0 To 4
                nums.Add(CInt(num(d).ToString()))
            Next

            Dim row As New JObject()
            row("nums") = nums
            row("qty") = qty
            allRows.Add(row)
        Next

        If allRows.Count = 0 Then
            MsgBox("Please complete at least one row (5 digits + quantity).",
                   MsgBoxStyle.Exclamation, Title_Dear)
            Exit Sub
        End If

        ' Calculate total for display before buying
        Me.Enabled = False
        ' The form stays disabled through BuyTicket and printing, so no second purchase can start
        ' meanwhile; both the success and failure branches reach the re-enable below.
        Dim strTicket As String = ""
        Dim balance As Double = 0
        Dim total As Integer = 0
        ' The total is recomputed with the same price rules as UpdateTotalLabel; it is only
        ' printed on the slip and is not passed to BuyTicket.
        For i As Integer = 0 To 3
            If Not RowIsComplete(i) OrElse AllQtyCombos(i).SelectedIndex < 0 Then Continue For
            Dim qty As Integer = CInt(AllQtyCombos(i).SelectedItem.ToString())
            Dim s As ClsAPI_Dear.StructDearSeries = FindSeries(qty)
            If s.Quantity > 0 Then
                total += s.TotalPrice
            ElseIf PriceMap_Dear.ContainsKey(qty) Then
                total += PriceMap_Dear(qty)
            Else
                total += qty * TicketPrice_Dear
            End If
        Next
        ' On success the balance label shows Balance_Dear and strTicket is printed as the ticket
        ' ID.
        If API.BuyTicket(NextDrawSession_Dear, allRows, strTicket, balance) Then
            LbBalance.Text = Format(Balance_Dear, "0.00")

            ' Build numbers string for print
            Dim numStr As String = ""
            ' Joins the complete rows' numbers with commas, for example "04817,12345".
            For i As Integer = 0 To 3
                If RowIsComplete(i) Then
                    If numStr <> "" Then numStr &= ","
                    numStr &= AllDigitBoxes(i).Text
                End If
            Next

            ' Build draw time string
            Dim drawTimeStr As String = ""
            Select Case NextDrawSession_Dear
                Case 1 : drawTimeStr = "1:00 PM"
                Case 2 : drawTimeStr = "6:00 PM"
                Case 3 : drawTimeStr = "8:00 PM"
            End Select

            ' Ten fields in the order given by the trailing comments, passed to FrmPrint with font
            ' size 8 in bold.
            Dim ArrStr(9) As String
            ArrStr(0) = RetEmail              'Shop Name
            ArrStr(1) = "Game"                'Game Type
            ArrStr(2) = LbCurrentDraw.Text    'Game Schema 
            ArrStr(3) = drawTimeStr           'Session
            ArrStr(4) = IstNow.ToString("dd.MM.yy") 'Draw Date
            ArrStr(5) = "Rs. " + PrizeAmounts_Dear(0).ToString() 'Prize ₹
            ArrStr(6) = numStr                'Numbers
            ArrStr(7) = strTicket             'Ticket ID
            ArrStr(8) = "Total: Rs. " + total.ToString() 'Price
            ArrStr(9) = "Printed: " + IstNow.ToString("dd.MM.yy hh:mm tt")

            FrmPrint.CalledFrom = "Dear"
            FrmPrint.Intializaton(ArrStr, 8, FontStyle.Bold)
            FrmPrint.BtnPrint_Click(Nothing, Nothing)
            ' Rows are cleared only after a successful purchase; on failure the entries stay so
            ' the user can try again.
            ResetAllRows()
        Else
            ' Prp_LastError supplies the reason shown for the failed purchase.
            MsgBox("------ Dear Lottery ------" & vbCrLf &
                   "Purchase failed: " & API.Prp_LastError, MsgBoxStyle.Critical, Title_Dear)
        End If
        Me.Enabled = True

    End Sub


    ' =======================================================================
    ' Clear
    ' =======================================================================

    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click
        ResetAllRows()
    End Sub


    ' =======================================================================
    ' Exit
    ' =======================================================================

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        ' The timer stops while the form is hidden; VisibleChanged starts it again when the form
        ' is shown.
        TimerTimeLeft.Stop()
        FrmHome.Show() : FrmHome.Focus() : FrmHome.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDebug.Click
        ' Shows the selected session, the balance and the number of PriceMap_Dear entries.
        MsgBox("Session: " & NextDrawSession_Dear.ToString() &
               vbCrLf & "Balance: " & Balance_Dear.ToString() &
               vbCrLf & "PriceMap entries: " & PriceMap_Dear.Count.ToString(),
               MsgBoxStyle.Information, "Dear Debug")
    End Sub

    ' =======================================================================
    ' Games list navigation
    ' =======================================================================

    Private Sub BtnStart_2Digit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart_2Digit.Click
        ' Each game switch stops this form's timer, shows and enables the target form, then hides
        ' this one; the same pattern repeats below.
        TimerTimeLeft.Stop()
        FrmGame_2Digit.Show() : FrmGame_2Digit.Focus() : FrmGame_2Digit.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_120Cards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart_120Cards.Click
        TimerTimeLeft.Stop()
        FrmGame_120Cards.Show() : FrmGame_120Cards.Focus() : FrmGame_120Cards.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_120Digits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart_120Digits.Click
        TimerTimeLeft.Stop()
        FrmGame_120Digits.Show() : FrmGame_120Digits.Focus() : FrmGame_120Digits.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_Pick3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart_Pick3.Click
        TimerTimeLeft.Stop()
        FrmGame_Pick3.Show() : FrmGame_Pick3.Focus() : FrmGame_Pick3.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_Dice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart_Dice.Click
        TimerTimeLeft.Stop()
        FrmGame_Dice.Show() : FrmGame_Dice.Focus() : FrmGame_Dice.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_DJL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnStart_DJL.Click
        TimerTimeLeft.Stop()
        FrmGame_DJL.Show() : FrmGame_DJL.Focus() : FrmGame_DJL.Enabled = True
        Me.Hide()
    End Sub

    Private Sub FrmGame_Dear_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Exit and the start buttons hide this form with its timer stopped, and Load runs only
        ' once: shown again after a login, it shows that balance and counts down again.
        If Me.Visible Then LbBalance.Text = Format(Balance_Dear, "0.00") : TimerTimeLeft.Start()
    End Sub

    Private Sub FrmGame_Dear_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Stopping the timer keeps ticks from firing during close, and the flag set at the end of
        ' Load is cleared.
        TimerTimeLeft.Stop()
        GAME_DEAR_LOADED = False
    End Sub

End Class
