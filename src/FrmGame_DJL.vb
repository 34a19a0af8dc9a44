' Runs a lottery sales screen that loads a retailer's pre-issued tickets for one of three daily
' draw slots (1 PM, 6 PM, 8 PM), lets the user tick tickets, sells them and prints a receipt with
' a QR code. On load the form builds the draw-slot list first and then fetches the ticket JSON,
' because the ticket loader reads the selected slot. Ticket rows then feed the selection counters,
' the cart builder and the sale, which marks sold records so later reloads skip them. A background
' thread updates the clock label, and a one-second timer counts down to the chosen draw and
' requests the draw result once that time has passed. The form also switches to sibling game
' forms, and on exit it shuts down those game forms through their public stop flags.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Threading
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Form for this game; several other game forms and the shared login form are reached through their
''' default instances.
''' </summary>
Public Class FrmGame_DJL
    ''' <summary>
    ''' Ticket JSON from the API, indexed first by slot key ("1", "6" or "8") and then by series
    ''' ("5" or "10"); sold records get their purchasestatus set to "PBDS".
    ''' </summary>
    Private TicketData As JObject
    ''' <summary>
    ''' Selection counters that move in steps of the series size: each ticked series-5 row adds 5
    ''' and each ticked series-10 row adds 10.
    ''' </summary>
    Private TotalTickets_5 As Integer = 0
    Private TotalTickets_10 As Integer = 0
    Private TextBoxesEnabled As Boolean
    Private Prp_ResultLists() As ClsAPI.StructResultList
    Private Prize_Details() As ClsAPI_DJL.StructPrizeDetails
    Private Prp_FirstTime As Boolean = False
    ''' <summary>
    ''' Polled by the clock thread, which loops until this becomes True; the close and exit paths
    ''' set it.
    ''' </summary>
    Public Prp_StopCurrentTime As Boolean = False
    Private Prp_CalDigitValue As Boolean = False
    ''' <summary>
    ''' Moment the countdown label counts down to; set only by StartCountdown.
    ''' </summary>
    Private TargetDrawTime As Date
    ''' <summary>
    ''' Ticks once a second on the UI thread and drives the countdown label, the print cut-off and
    ''' the result fetch.
    ''' </summary>
    Private WithEvents TimerTimeLeft As New System.Windows.Forms.Timer() With {.Interval = 1000}
    Private Prp_NextDrawTime As Date
    Private Prp_NextDrawLeftTime As Date
    Private Prp_CurrentTime As Date
    Private ReadOnly Prp_DigitMatrix(10, 10) As Integer
    Private Prp_UpdateBalanceInfo As Boolean = False
    ''' <summary>
    ''' Multiplier in the total shown in TbTsnResult; the shown code never changes it from 1.
    ''' </summary>
    Private Prp_AdvanceDraw As Integer = 1
    Private Prp_ShowResultAnimation As Boolean = False
    ''' <summary>
    ''' Stays False until the draw-slot combo is first filled, so that filling it does not trigger a
    ''' ticket reload before the ticket data exists.
    ''' </summary>
    Private Prp_CollectedAdvanceDrawTime As Boolean = False

    Private Delegate Sub WriteCurrentTimeDelegate(CurrentTime As String) 'Delegate for Writing Current Time

    ''' <summary>
    ''' Order matters: the clock thread starts, then the slot combo is filled
    ''' (CollectAdvanceDrawTime), then the user is checked, and only then are tickets loaded for the
    ''' slot the combo now shows.
    ''' </summary>
    Private Sub FrmGame_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim API As New ClsAPI_DJL
        Dim Time As DateTime = DateTime.Now

        Me.Text = Title_DJL
        ' The logo is loaded only when its image file is present, so a missing file leaves the
        ' picture box empty instead of throwing.
        If IO.File.Exists("Images/Jlogo.png") Then PbLogo.ImageLocation = "Images/Jlogo.png" : PbLogo.Load()
        LbPhone.Text = ContactPhone_DJL

        ' When both background files exist, the .jpg wins: the .png is loaded only if no .jpg is
        ' present, and the .jpg check runs afterwards.
        If IO.File.Exists("Images/background.png") AndAlso Not IO.File.Exists("Images/background.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/background.png")
        End If

        If IO.File.Exists("Images/background.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/background.jpg")
        End If

        'Debug Mode
        If DEBUG_MODE = 0 Then
            ' When DEBUG_MODE is 0, the form stays on top and the debug button is hidden.
            Me.TopMost = True
            BtnDebug.Visible = False
        End If

        'Demo Mode
        If DEMO_MODE = True Then
            ' Demo mode gives a fixed dialog border and starts Timer1; otherwise the form has no
            ' border at all.
            BtnDebug.Visible = False
            Timer1.Enabled = True
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Else
            Me.FormBorderStyle = FormBorderStyle.None
        End If

        ' BtnLP_Click writes this value into the quick-pick text boxes.
        MRP_DJL = 1

        UpdateLoginInfo()

        ' Get Current Date Time
        Prp_CurrentTime = GetDateTimeFromUnix(Timestamp_DJL)
        ' Starts the clock thread; the thread keeps running until Prp_StopCurrentTime becomes
        ' True.
        StartProcessCurrentTime()

        ' The game-list panel is passed to a shared routine; GAME_DJL_LOADED is then set to True.
        EnableDisableGames(PnlGamesList)

        GAME_DJL_LOADED = True

        'Advance Draw
        CollectAdvanceDrawTime()

        IIf(DJL_sessuserid = vbNullString, API.CheckUser(), DJL_sessuserid)
        UpdateLoginInfo() ' Again, with the retailer's name that CheckUser has read.
        ' Fills the grids for the slot that CollectAdvanceDrawTime selected just above.
        LoadTicketsData(API)

        ' Prize_Details is filled through the API call and then rendered; when it stays Nothing,
        ' LoadPrizeDetails adds nothing.
        API.GetPrizeDetails(Prize_Details)
        LoadPrizeDetails()

        Dim Date2 As Date
        If (API.displayDate <> "") Then

            ' The server date arrives as dd-MM-yyyy and is shown as yyyy-MM-dd, for example
            ' "05-03-2024" becomes "2024-03-05". When no date is returned, the local date is
            ' shown.
            Date2 = DateTime.ParseExact(API.displayDate, "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            LbCurrentDate.Text = Date2.ToString("yyyy-MM-dd")
        Else
            LbCurrentDate.Text = DateTime.Today.ToString("yyyy-MM-dd")
        End If

        ' Each slot button is disabled once the local time has passed its hour; at 18:30, for
        ' example, the 1 PM and 6 PM buttons are disabled and the 8 PM button stays enabled.
        If Time.TimeOfDay > New TimeSpan(13, 0, 0) Then
            Btn1PM.Enabled = False
        End If
        If Time.TimeOfDay > New TimeSpan(18, 0, 0) Then
            Btn6PM.Enabled = False
        End If
        If Time.TimeOfDay > New TimeSpan(20, 0, 0) Then
            Btn8PM.Enabled = False
        End If


        ' Both search boxes start showing the grey placeholder text; the focus handlers below
        ' remove and restore it.
        SetPlaceholder(TxtDgvSeries5Search, "Search")
        SetPlaceholder(TxtDgvSeries10Search, "Search")

        Dim nowTime As DateTime = DateTime.Now
        ' The countdown targets the next slot of the day. After 20:00, StartCountdown(20, 0, True)
        ' finds 20:00 already passed and rolls over to 13:00 the next day.
        If nowTime.TimeOfDay < New TimeSpan(13, 0, 0) Then
            ' Before 01:00 PM
            StartCountdown(13, 0)

        ElseIf nowTime.TimeOfDay < New TimeSpan(18, 0, 0) Then
            ' 01:00 PM – 06:00 PM
            StartCountdown(18, 0)

        ElseIf nowTime.TimeOfDay < New TimeSpan(20, 0, 0) Then
            ' 06:00 PM – 08:00 PM
            StartCountdown(20, 0)

        Else
            ' After 08:00 PM → target next day 01:00 PM
            StartCountdown(20, 0, True)
        End If

    End Sub

    ''' <summary>
    ''' Loads only when GetTickets succeeds. Each branch loads both series for one slot, and the
    ''' combo text must match one of the three exact strings, otherwise nothing is loaded.
    ''' </summary>
    Private Sub LoadTicketsData(API As ClsAPI_DJL)
        If API.GetTickets(TicketData) Then
            Dim i As Integer = 0
            If CbDrawTime.Text = "01:00 PM" Then
                LoadTicketsDataFromTime("1", "5")
                LoadTicketsDataFromTime("1", "10")
            End If
            If CbDrawTime.Text = "06:00 PM" Then
                LoadTicketsDataFromTime("6", "5")
                LoadTicketsDataFromTime("6", "10")
            End If
            If CbDrawTime.Text = "08:00 PM" Then
                LoadTicketsDataFromTime("8", "5")
                LoadTicketsDataFromTime("8", "10")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Placeholder state is marked only by the text and its grey colour; nothing else tracks it.
    ''' </summary>
    Private Sub SetPlaceholder(txt As TextBox, placeholder As String)
        txt.Text = placeholder
        txt.ForeColor = Color.DarkGray
    End Sub

    ''' <summary>
    ''' Clears the box only when it still holds the placeholder text, so text typed by the user is
    ''' kept when focus returns.
    ''' </summary>
    Private Sub RemovePlaceholder(txt As TextBox, placeholder As String)
        If txt.Text = placeholder Then
            txt.Text = ""
            txt.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Puts the placeholder back only when the box is empty or holds just whitespace.
    ''' </summary>
    Private Sub RestorePlaceholder(txt As TextBox, placeholder As String)
        If txt.Text.Trim().Length = 0 Then
            SetPlaceholder(txt, placeholder)
        End If
    End Sub

    ''' <summary>
    ''' Control characters such as backspace pass through; any other key that is not a digit is
    ''' swallowed.
    ''' </summary>
    Private Sub EnforceNumericOnly(e As KeyPressEventArgs)
        If Char.IsControl(e.KeyChar) Then Exit Sub
        If Not Char.IsDigit(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Shared by both search boxes; the sender decides which box is changed.
    ''' </summary>
    Private Sub TxtSearch_GotFocus(sender As Object, e As EventArgs) Handles TxtDgvSeries5Search.GotFocus, TxtDgvSeries10Search.GotFocus
        Dim txt = DirectCast(sender, TextBox)
        RemovePlaceholder(txt, "Search")
    End Sub

    Private Sub TxtSearch_LostFocus(sender As Object, e As EventArgs) Handles TxtDgvSeries5Search.LostFocus, TxtDgvSeries10Search.LostFocus
        Dim txt = DirectCast(sender, TextBox)
        RestorePlaceholder(txt, "Search")
    End Sub

    Private Sub TxtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDgvSeries5Search.KeyPress, TxtDgvSeries10Search.KeyPress
        EnforceNumericOnly(e)
    End Sub


    ''' <summary>
    ''' Fills the grid(s) for one slot and one series from TicketData. Row colours depend on the
    ''' slot: "1" is green, "6" is khaki, and "8" is white text on red. Records whose purchasestatus
    ''' is "PBDS" are skipped.
    ''' </summary>
    Private Sub LoadTicketsDataFromTime(Time As String, Series As String)
        Dim col As Integer = 0
        Dim TotalTickets As Integer = 0
        Dim ForeColor As Color = Color.Black
        Dim BackColor As Color = Color.FromArgb(59, 192, 3)

        Select Case Time
            Case "6"
                BackColor = Color.Khaki
            Case "8"
                ForeColor = Color.White
                BackColor = Color.FromArgb(254, 0, 2)
        End Select

        Dim Records As JToken
        ' The path is slot key then series, for example "6.10"; a missing path leaves the grids as
        ' they were after any earlier clear.
        Records = TicketData.SelectToken(Time & "." & Series)
        If Records Is Nothing Then Exit Sub

        If Series = "5" Then
            DgvSeries5.Rows.Clear()
            DgvSeries5.Rows.Add(CType(Records, JContainer).Count)
        ElseIf Series = "10" Then
            ' Series 10 is split across two grids, each given ceil(n/2) rows. With 7 records, each
            ' grid gets 4 rows: records 0–3 go to the first grid and records 4–6 to rows 0–2 of
            ' the second, leaving its last row blank.
            TotalTickets = CType(Records, JContainer).Count
            TotalTickets = Math.Ceiling(TotalTickets / 2)
            DgvSeries10_1.Rows.Clear()
            DgvSeries10_2.Rows.Clear()
            DgvSeries10_1.Rows.Add(TotalTickets)
            DgvSeries10_2.Rows.Add(TotalTickets)
        End If


        ' Each record is a property whose value (First) holds the ticket fields. Rows are
        ' pre-added for every record, including skipped ones, so skipped records leave blank rows
        ' at the end.
        For Each Record In Records
            If Record.First.SelectToken("purchasestatus").ToString = "PBDS" Then
                Continue For
            End If

            ' The ticket string must contain at least two space-separated parts; ApplyTicket reads
            ' parts 0 and 1.
            Dim Tickets() = Record.First.SelectToken("ticket").ToString.Split(" ")
            Dim ticketDate = Record.First.SelectToken("datest").ToString()
            Dim id = Record.First.SelectToken("id").ToString()
            If Series = "5" Then
                ApplyTicket(DgvSeries5, col, ForeColor, BackColor, id, Tickets, ticketDate)

            ElseIf Series = "10" Then

                ' col counts only records that were not skipped, so it decides which of the two
                ' series-10 grids a record lands in.
                If col < TotalTickets Then
                    ApplyTicket(DgvSeries10_1, col, ForeColor, BackColor, id, Tickets, ticketDate)
                Else
                    ' populate DgvSeries10_2 for overflow tickets
                    ApplyTicket(DgvSeries10_2, col - TotalTickets, ForeColor, BackColor, id, Tickets, ticketDate)
                End If
            End If

            col += 1
        Next
    End Sub

    ''' <summary>
    ''' Writes one ticket into a row. Column 0 holds the display number plus a Tag of "id|date",
    ''' which GetCartValueForAPI later splits. Column 1 holds the number that searches match
    ''' against. Column 2 is the grey tick cell toggled by DgvSeries_CellClick.
    ''' </summary>
    Private Sub ApplyTicket(dgv As DataGridView, rowIndex As Integer, foreColor As Color, backColor As Color, id As String, ticketData() As String, ticketDate As String)
        dgv(0, rowIndex).Style.ForeColor = foreColor
        dgv(0, rowIndex).Style.BackColor = backColor
        dgv(0, rowIndex).Tag = id & "|" & ticketDate
        ' Only the text before the first "-" of the first ticket part is shown.
        dgv(0, rowIndex).Value = ticketData(0).Split("-")(0)
        dgv(1, rowIndex).Style.BackColor = Color.White
        dgv(1, rowIndex).Value = ticketData(1)
        dgv(2, rowIndex).Style.BackColor = Color.DarkGray
    End Sub


    Private Sub TxtDgvSeries5Search_TextChanged(sender As Object, e As EventArgs) Handles TxtDgvSeries5Search.TextChanged
        HandleSearchInput(TxtDgvSeries5Search, DgvSeries5)
    End Sub

    Private Sub TxtDgvSeries10Search_TextChanged(sender As Object, e As EventArgs) Handles TxtDgvSeries10Search.TextChanged
        HandleSearchInput(TxtDgvSeries10Search, DgvSeries10_1)
        HandleSearchInput(TxtDgvSeries10Search, DgvSeries10_2)
    End Sub

    ''' <summary>
    ''' An empty box shows all rows. Filtering starts only at 3 to 5 characters, so 1–2 characters,
    ''' or anything longer (including the 6-character placeholder), leaves the current filter
    ''' unchanged.
    ''' </summary>
    Private Sub HandleSearchInput(txt As TextBox, dgv As DataGridView)
        Dim searchValue As String = txt.Text.Trim()
        If txt.ForeColor = Color.LightGray AndAlso searchValue = "Search" Then
            ClearFilter(dgv)
            Return
        End If

        If searchValue.Length = 0 Then
            ClearFilter(dgv)
        ElseIf searchValue.Length > 2 AndAlso searchValue.Length <= 5 Then
            FilterTickets(dgv, searchValue)
        End If
    End Sub

    ''' <summary>
    ''' Case-insensitive substring match on column 1, so "345" shows a row holding "12345". Rows
    ''' with no value in column 1 are hidden.
    ''' </summary>
    Private Sub FilterTickets(dgv As DataGridView, searchValue As String)
        For Each row As DataGridViewRow In dgv.Rows
            If row.Cells(1).Value IsNot Nothing AndAlso
           row.Cells(1).Value.ToString().IndexOf(searchValue, StringComparison.OrdinalIgnoreCase) >= 0 Then
                row.Visible = True
            Else
                row.Visible = False
            End If
        Next
    End Sub

    Private Sub ClearFilter(dgv As DataGridView)
        For Each row As DataGridViewRow In dgv.Rows
            row.Visible = True
        Next
    End Sub

    ''' <summary>
    ''' Sizes the list view from the prize count, 34 pixels per entry: with 3 prizes the height is
    ''' 108 in debug mode and 96 otherwise. It then adds one row per prize with rank and prize text.
    ''' </summary>
    Private Sub LoadPrizeDetails()
        If Not Prize_Details Is Nothing Then
            If Prize_Details.Length > 0 Then
                If DEBUG_MODE = 1 Then
                    LvPrizeDetails.Height = 6 + 34 * Prize_Details.Length
                Else
                    LvPrizeDetails.Height = (34 * Prize_Details.Length) - 6
                End If

                'Load Prize Details 1st Column
                Dim ListItem As System.Windows.Forms.ListViewItem
                ' Items are typed as Object, so rank and prize are resolved by late binding at run
                ' time.
                For Each PrizeDetail As Object In Prize_Details
                    ListItem = New System.Windows.Forms.ListViewItem With {.Text = PrizeDetail.rank.ToString}
                    ListItem.SubItems.Add(PrizeDetail.prize)
                    LvPrizeDetails.Items.Add(ListItem)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops the clock thread's loop before showing the login form again.
    ''' </summary>
    Private Sub FrmGame_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed

        Prp_StopCurrentTime = True
        If IsLogin Then
            If Logout() = False Then
                Exit Sub
            Else
                FrmLogin.Show()
            End If
        End If
        FrmLogin.Show()
    End Sub

    ''' <summary>
    ''' Logout always returns True here, so the branch that closes the other loaded game forms runs
    ''' whenever IsLogin is set.
    ''' </summary>
    Private Sub BtnExit_Click(sender As Object, e As EventArgs) Handles BtnExit.Click
        If MsgBox("Do you want exit?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        BtnExit.Enabled = False
        If IsLogin Then
            If Logout() = True Then
                IsLogin = False
                ' Each loaded game form has its stop flags set and is re-enabled before Close is
                ' called on it.
                If GAME_2DIGIT_LOADED = True Then
                    FrmGame_2Digit.Prp_StopCurrentTime = True
                    FrmGame_2Digit.Prp_StopNextDrawLeftTime = True
                    FrmGame_2Digit.DoUntilProcessGetGameOptions = True
                    FrmGame_2Digit.Enabled = True
                    FrmGame_2Digit.Close()
                End If
                If GAME_120_CARDS_LOADED = True Then
                    FrmGame_120Cards.Prp_StopCurrentTime = True
                    FrmGame_120Cards.Prp_StopNextDrawLeftTime = True
                    FrmGame_120Cards.DoUntilProcessGetGameOptions = True
                    FrmGame_120Cards.Enabled = True
                    FrmGame_120Cards.Close()
                End If
                If GAME_120_DIGITS_LOADED = True Then
                    FrmGame_120Digits.Prp_StopCurrentTime = True
                    FrmGame_120Digits.Prp_StopNextDrawLeftTime = True
                    FrmGame_120Digits.DoUntilProcessGetGameOptions = True
                    FrmGame_120Digits.Enabled = True
                    FrmGame_120Digits.Close()
                End If
                If GAME_PICK3_LOADED = True Then
                    FrmGame_Pick3.Prp_StopCurrentTime = True
                    FrmGame_Pick3.Prp_StopNextDrawLeftTime = True
                    FrmGame_Pick3.DoUntilProcessGetGameOptions = True
                    FrmGame_Pick3.Enabled = True
                    FrmGame_Pick3.Close()
                End If

                If GAME_DICE_LOADED = True Then
                    FrmGame_Dice.Prp_StopCurrentTime = True
                    FrmGame_Dice.Prp_StopNextDrawLeftTime = True
                    FrmGame_Dice.DoUntilProcessGetGameOptions = True
                    FrmGame_Dice.Enabled = True
                    FrmGame_Dice.Close()
                End If
                Me.Close()
            Else
                BtnExit.Enabled = True
                Exit Sub
            End If
        End If
        Prp_StopCurrentTime = True
        Me.Close()
        BtnExit.Enabled = True
    End Sub

    Private Sub BtnBetDetails_Click(sender As Object, e As EventArgs) Handles BtnBetDetails.Click
        FrmBetDetail.ShowDialog()
    End Sub

    Private Sub BtnResult_Click(sender As Object, e As EventArgs) Handles BtnResult.Click
        FrmResult.ShowDialog()
    End Sub

    Private Sub BtnReport_Click(sender As Object, e As EventArgs) Handles BtnReport.Click
        FrmReport.ShowDialog()
    End Sub


    ''' <summary>
    ''' Sells the ticked tickets. It builds the cart, calls API.Sale with the comma-separated ids,
    ''' prints a receipt, marks the sold records as "PBDS" in TicketData and removes their rows. The
    ''' print button is disabled for the whole call and re-enabled at the end on every path that
    ''' passes the connectivity check.
    ''' </summary>
    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click

        Dim API As New ClsAPI_DJL
        If NoInternet Then
            MsgBox("Check your Internet", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Application.ProductName)
            Exit Sub
        End If


        BtnPrint.Enabled = False

        Dim TotalQty As String = Nothing
        Dim CurrentBalance As String = Nothing
        Dim _timeStamp As String = Nothing
        Dim SaleID As String = Nothing
        Dim CartNumbers As String = Nothing
        Dim CartIDs As String = Nothing
        Dim ticketDate As String = Nothing

        ' Each map goes from ticket id to row index in one grid; GetCartValueForAPI fills them and
        ' they are used after the sale to find the rows to remove.
        Dim DgvSeries5_SaleData As New Dictionary(Of Integer, Integer)
        Dim DgvSeries10_1_SaleData As New Dictionary(Of Integer, Integer)
        Dim DgvSeries10_2_SaleData As New Dictionary(Of Integer, Integer)
        Dim TotalAmt As String = GetCartValueForAPI(TotalQty, CartIDs, DgvSeries5_SaleData, DgvSeries10_1_SaleData, DgvSeries10_2_SaleData, ticketDate)
        Dim ErrorCode As String = Nothing

        ' Held False until a sale succeeds, then set True so that UpdateBalanceInformation writes
        ' the balance into LbPhone.
        Prp_UpdateBalanceInfo = False

        ' An empty amount means no row is ticked.
        If TotalAmt = "" Then
            MsgBox("Please place your Bet.", MsgBoxStyle.Exclamation + +MsgBoxStyle.OkOnly)
        Else

            Dim targetDrawTimeCom As New DateTime(Now.Year, Now.Month, Now.Day, 19, 59, 0)
            Dim timeDifference As TimeSpan = targetDrawTimeCom - Now

            ' Get the remaining seconds for comparison
            Dim remainingSecondsForComparison As Integer
            remainingSecondsForComparison = timeDifference.Hours * 3600 + timeDifference.Minutes * 60 + timeDifference.Seconds

            If API.Sale(CartIDs) Then
                Prp_UpdateBalanceInfo = True
                UpdateBalanceInformation()
                ' The receipt's date field receives the date from the last ticked row's Tag.
                SaleID = ticketDate
                Dim dgvSeries5Count As Integer = DgvSeries5_SaleData.Count
                Dim dgvSeries10_1Count As Integer = DgvSeries10_1_SaleData.Count
                Dim dgvSeries10_2Count As Integer = DgvSeries10_2_SaleData.Count

                ' TotalQty holds the cart numbers string, not a count; the amount string is
                ' converted to Double when passed.
                PrintBuyReceipt(TotalQty, TotalAmt, Format(Now, "hh:mm:ss"), SaleID, CbDrawTime.Text)

                Dim _timeStampKey As String = Nothing

                ' Maps the combo text back to the TicketData slot key used when the rows were
                ' loaded.
                If CbDrawTime.Text = "01:00 PM" Then
                    _timeStampKey = "1"
                End If

                If CbDrawTime.Text = "06:00 PM" Then
                    _timeStampKey = "6"
                End If

                If CbDrawTime.Text = "08:00 PM" Then
                    _timeStampKey = "8"
                End If

                ' The ids come back from the cart builder with no trailing comma, so each entry
                ' converts with CInt. An id appears in a grid's map only if a row in that grid was
                ' ticked.
                Dim strArray As String() = CartIDs.Split(",")
                Dim RemoveDgvSeries5Rows() As DataGridViewRow = {}
                Dim RemoveDgvSeries10_1Rows() As DataGridViewRow = {}
                Dim RemoveDgvSeries10_2Rows() As DataGridViewRow = {}
                If UBound(strArray) >= 0 Then
                    For i As Integer = 0 To UBound(strArray)
                        If DgvSeries5_SaleData.ContainsKey(CInt(strArray(i))) Then
                            ReDim Preserve RemoveDgvSeries5Rows(UBound(RemoveDgvSeries5Rows) + 1)
                            RemoveDgvSeries5Rows(UBound(RemoveDgvSeries5Rows)) = DgvSeries5.Rows(DgvSeries5_SaleData(strArray(i)))
                            ' Setting purchasestatus to "PBDS" makes LoadTicketsDataFromTime skip
                            ' this record when the slot is reloaded later. The lookup assumes the
                            ' series object is keyed by the ticket id.
                            TicketData(_timeStampKey)("5")(strArray(i))("purchasestatus").Replace("PBDS")
                        End If
                        If DgvSeries10_1_SaleData.ContainsKey(CInt(strArray(i))) Then
                            ReDim Preserve RemoveDgvSeries10_1Rows(UBound(RemoveDgvSeries10_1Rows) + 1)
                            RemoveDgvSeries10_1Rows(UBound(RemoveDgvSeries10_1Rows)) = DgvSeries10_1.Rows(DgvSeries10_1_SaleData(strArray(i)))
                            TicketData(_timeStampKey)("10")(strArray(i))("purchasestatus").Replace("PBDS")
                        End If
                        If DgvSeries10_2_SaleData.ContainsKey(CInt(strArray(i))) Then
                            ReDim Preserve RemoveDgvSeries10_2Rows(UBound(RemoveDgvSeries10_2Rows) + 1)
                            RemoveDgvSeries10_2Rows(UBound(RemoveDgvSeries10_2Rows)) = DgvSeries10_2.Rows(DgvSeries10_2_SaleData(strArray(i)))
                            TicketData(_timeStampKey)("10")(strArray(i))("purchasestatus").Replace("PBDS")
                        End If
                    Next
                End If

                ' Rows are collected first and removed afterwards, because the maps hold row
                ' indices taken before any removal; removing rows during the id loop would shift
                ' the later indices.
                If UBound(RemoveDgvSeries5Rows) >= 0 Then
                    For i As Integer = 0 To UBound(RemoveDgvSeries5Rows)
                        DgvSeries5.Rows.Remove(RemoveDgvSeries5Rows(i))
                    Next
                End If

                If UBound(RemoveDgvSeries10_1Rows) >= 0 Then
                    For i As Integer = 0 To UBound(RemoveDgvSeries10_1Rows)
                        DgvSeries10_1.Rows.Remove(RemoveDgvSeries10_1Rows(i))
                    Next
                End If

                If UBound(RemoveDgvSeries10_2Rows) >= 0 Then
                    For i As Integer = 0 To UBound(RemoveDgvSeries10_2Rows)
                        DgvSeries10_2.Rows.Remove(RemoveDgvSeries10_2Rows(i))
                    Next
                End If

                DgvSeries5.ClearSelection()
                DgvSeries10_1.ClearSelection()
                DgvSeries10_2.ClearSelection()


                ' The counters and the ticket label are reset after a sale, matching the rows that
                ' were just removed.
                TotalTickets_5 = 0
                TotalTickets_10 = 0
                LbTicket.Text = 0

            Else
                ' On failure the rows, the counters and TicketData stay unchanged, so the same
                ' selection can be tried again.
                MsgBox("Buy has been failed, " & API.GetLastError, MsgBoxStyle.Exclamation + +MsgBoxStyle.OkOnly)
            End If
        End If

        BtnPrint.Enabled = True
    End Sub

    ''' <summary>
    ''' Always returns True, so callers always take their post-logout path.
    ''' </summary>
    Private Function Logout() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Shows user and retailer names; the balance is written only when Prp_UpdateBalanceInfo is
    ''' True.
    ''' </summary>
    Private Sub UpdateLoginInfo()
        LbAgentId.Text = UserName
        LbAgentName.Text = RetailerName_DJL
        UpdateBalanceInformation()
    End Sub

    ''' <summary>
    ''' Toggles controls found by name. The first loop covers Tb00 to Tb99. The second covers TbE0
    ''' to TbE9 and the range boxes built from Itr, so Itr 0 gives "Tb0009" and Itr 1 gives
    ''' "Tb1019". Names that are not found are ignored.
    ''' </summary>
    Private Sub EnableDisableTextBoxes(Enable As Boolean) 'Disabled/Enable Text Boxes when click clear button and after print
        TextBoxesEnabled = Enable
        Dim Itr As Integer = 0
        Dim Tb As TextBox
        Dim ctrls As Control()
        Do
            ' Find with False searches only the form's direct children, not nested panels.
            ctrls = Me.Controls.Find("Tb" & Format(Itr, "00"), False)
            If ctrls.Length > 0 Then
                Tb = ctrls(0)
                Tb.Enabled = Enable
            End If
            Itr += 1
        Loop Until Itr > 99

        Itr = 0 'For Tags of Textboxes are 0XX

        Do
            ctrls = Me.Controls.Find("TbE" & Itr.ToString, False)
            If ctrls.Length > 0 Then
                Tb = ctrls(0)
                Tb.Enabled = Enable
            End If

            ctrls = Me.Controls.Find("Tb" & Format(Itr * 10, "00") & Format((Itr * 10) + 9, "00"), False)
            If ctrls.Length > 0 Then
                Tb = ctrls(0)
                Tb.Enabled = Enable
            End If

            Itr += 1
        Loop Until Itr > 9
    End Sub

    ''' <summary>
    ''' Encodes the text in byte mode at scale 4 with error-correction level M. On any exception it
    ''' shows a message and returns Nothing, which PrintBuyReceipt treats as "no QR image".
    ''' </summary>
    Private Function GenerateQRCodeImage(url As String) As Image
        Try
            Dim enc As New ThoughtWorks.QRCode.Codec.QRCodeEncoder
            enc.QRCodeEncodeMode = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ENCODE_MODE.BYTE
            enc.QRCodeScale = 4
            enc.QRCodeVersion = 0
            enc.QRCodeErrorCorrect = ThoughtWorks.QRCode.Codec.QRCodeEncoder.ERROR_CORRECTION.M
            Dim bitmap As Image = enc.Encode(url)
            Return bitmap
        Catch ex As Exception
            MsgBox("Error generating QR code: " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Builds the QR payload from the session id, date, slot, numbers (one per line) and total,
    ''' then builds the printed lines, hands them to FrmPrint and triggers its print click directly.
    ''' Always returns True.
    ''' </summary>
    Public Function PrintBuyReceipt(Numbers As String, TotalAmt As Double, drawTimeStamp As String, DrawDate As String, DrawTimeSlot As String, Optional URL As String = Nothing) As Boolean
        Dim ticketDate = Barcode_DJL
        Dim value As String = $"ID: {TerminalSessID}" & vbCrLf &
                      $"Date: {DrawDate} Draw: {DrawTimeSlot}" & vbCrLf &
                      $"Ticket: {Numbers.Replace(",", vbCrLf)}" & vbCrLf &
                      $"Total: {TotalAmt}"
        If URL Is Nothing Then URL = Fallback_URL_DJL
        ' The QR image is disposed after printing, so FrmPrint must have finished using it by the
        ' time BtnPrint_Click returns.
        Dim qrImage As Image = GenerateQRCodeImage(value)
        If qrImage IsNot Nothing Then
            FrmPrint.SetQRCodeImage(qrImage)
        End If

        ' Reparses the slot text, so DrawTimeSlot must be a parseable time such as "06:00 PM".
        Dim particularTimeSlot As String = DateTime.Parse(DrawTimeSlot).ToString("hh:mm tt")
        Dim currentDateTime As String = DateTime.Now.ToString("dd-MM-yyyy hh:mm tt")
        Dim Time_value As String = ""

        ' Only the three exact slot strings get a label; any other text leaves the line empty.
        If DrawTimeSlot = "01:00 PM" Then Time_value = "Morning"
        If DrawTimeSlot = "06:00 PM" Then Time_value = "Day"
        If DrawTimeSlot = "08:00 PM" Then Time_value = "Night"

        Dim ticketstring As New List(Of String) From {
            "Jackpot : " & UserName,
            "DEAR SUPER",
            Time_value,
            particularTimeSlot,
            DrawDate,
            "₹ 10000",
            Numbers,
            "Barcode " & ticketDate,
            "Total : " & TotalAmt,
            "Printed : " & currentDateTime
        }

        ' CalledFrom is set before the print and cleared after it, so FrmPrint can tell this
        ' caller apart from others only while this print runs.
        FrmPrint.CalledFrom = "DJL"
        ' Lines are printed in list order at size 10, bold.
        FrmPrint.Intializaton(ticketstring.ToArray, 10, FontStyle.Bold)
        FrmPrint.BtnPrint_Click(Nothing, Nothing)

        qrImage?.Dispose()

        FrmPrint.CalledFrom = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Runs on the UI thread through BeginInvoke from the clock thread.
    ''' </summary>
    Private Sub WriteCurrentTime(CurrentTime As String)
        LbTime.Text = CurrentTime
    End Sub

    ''' <summary>
    ''' Body of the clock thread: once a second it posts the formatted time to the label and
    ''' refreshes Prp_CurrentTime. Any exception ends the loop with a message box.
    ''' </summary>
    Private Sub ProcessCurrentTime()
        Try

            Do Until Prp_StopCurrentTime = True
                ' BeginInvoke marshals the label write onto the UI thread and returns without
                ' waiting, so the sleep timing is not held up by the UI.
                Me.BeginInvoke(New WriteCurrentTimeDelegate(AddressOf WriteCurrentTime), Format(Now, "hh:mm:ss tt"))
                Thread.Sleep(1000)
                Prp_CurrentTime = Now
            Loop
        Catch ex As Exception
            MsgBox("Failed to process current time. " & ex.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The thread is created with default settings, which makes it a foreground thread, so the
    ''' process keeps running until Prp_StopCurrentTime ends its loop.
    ''' </summary>
    Private Sub StartProcessCurrentTime()
        Dim DoNotEndCurrentDraw As Object = False
        Dim ShowTimeThread As New Thread(AddressOf ProcessCurrentTime)
        ShowTimeThread.Start()
    End Sub

    ''' <summary>
    ''' Scans the three grids for rows ticked with "√" and returns the total amount as a string, or
    ''' "" when nothing is ticked. Through ByRef it also returns the cart numbers, the
    ''' comma-separated ids, the id-to-row maps and the date of the last ticked row.
    ''' </summary>
    Private Function GetCartValueForAPI(ByRef Numbers As String, ByRef IDs As String, ByRef DgvSeries5SaleData As Dictionary(Of Integer, Integer), ByRef DgvSeries10_1_SaleData As Dictionary(Of Integer, Integer), ByRef DgvSeries10_2_SaleData As Dictionary(Of Integer, Integer), ByRef ticketDate As String) As String
        Dim CartNumbers_5 As String = ""
        Dim CartNumbers_10 As String = ""
        Dim TotalAmt As Double = 0


        For i As Integer = 0 To DgvSeries5.RowCount - 1
            If DgvSeries5(2, i).Value = "√" Then
                ' The Tag set by ApplyTicket is "id|date"; part 0 is the ticket id and part 1 the
                ' date.
                Dim parts As String() = DgvSeries5(0, i).Tag.Split("|")
                ticketDate = parts(1)
                IDs &= parts(0) & ","
                ' Each entry looks like "12 345 X5," with the display number, the ticket number
                ' and the series.
                CartNumbers_5 += DgvSeries5(0, i).Value + " " + DgvSeries5(1, i).Value + " X5,"
                ' Add throws if the same id appears twice in one grid.
                DgvSeries5SaleData.Add(CInt(parts(0)), i)
                ' Each series-5 row adds 30 and each series-10 row adds 60, so two series-5 rows
                ' and one series-10 row total 120.
                TotalAmt += 6 * 5
            End If
        Next

        For i As Integer = 0 To DgvSeries10_1.RowCount - 1
            If DgvSeries10_1(2, i).Value = "√" Then
                Dim parts As String() = DgvSeries10_1(0, i).Tag.Split("|")
                ticketDate = parts(1)
                IDs &= parts(0) & ","
                CartNumbers_10 += DgvSeries10_1(0, i).Value + " " + DgvSeries10_1(1, i).Value + " X10,"
                DgvSeries10_1_SaleData.Add(CInt(parts(0)), i)
                TotalAmt += 6 * 10
            End If
        Next

        For i As Integer = 0 To DgvSeries10_2.RowCount - 1
            If DgvSeries10_2(2, i).Value = "√" Then
                Dim parts As String() = DgvSeries10_2(0, i).Tag.Split("|")
                ticketDate = parts(1)
                IDs &= parts(0) & ","
                CartNumbers_10 += DgvSeries10_2(0, i).Value + " " + DgvSeries10_2(1, i).Value + " X10,"
                DgvSeries10_2_SaleData.Add(CInt(parts(0)), i)
                TotalAmt += 6 * 10
            End If
        Next

        Numbers = CartNumbers_5 & CartNumbers_10

        ' When no row is ticked, IDs is also empty, so the trailing commas are trimmed only in the
        ' non-empty case, where Remove has a character to drop.
        If Numbers = "" Then
            Return ""
        Else
            Numbers = Numbers.Remove(Numbers.Length - 1, 1)
            IDs = IDs.Remove(IDs.Length - 1, 1)
            Return TotalAmt.ToString
        End If

    End Function

    ''' <summary>
    ''' Updating the label triggers LbTicket_TextChanged, which recomputes TbTsnResult.
    ''' </summary>
    Private Sub CalTotalTickets()
        LbTicket.Text = (TotalTickets_5 + TotalTickets_10).ToString
    End Sub

    ''' <summary>
    ''' Unticks every row in all three grids and zeroes the counters; the ticket data and the rows
    ''' themselves are kept.
    ''' </summary>
    Private Sub BtnClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click
        For i As Integer = 0 To DgvSeries5.RowCount - 1
            If DgvSeries5(2, i).Value = "√" Then
                DgvSeries5(2, i).Value = ""
            End If
        Next

        For i As Integer = 0 To DgvSeries10_1.RowCount - 1
            If DgvSeries10_1(2, i).Value = "√" Then
                DgvSeries10_1(2, i).Value = ""
            End If
        Next

        For i As Integer = 0 To DgvSeries10_2.RowCount - 1
            If DgvSeries10_2(2, i).Value = "√" Then
                DgvSeries10_2(2, i).Value = ""
            End If
        Next

        DgvSeries5.ClearSelection()
        DgvSeries10_1.ClearSelection()
        DgvSeries10_2.ClearSelection()

        TotalTickets_5 = 0
        TotalTickets_10 = 0
        LbTicket.Text = 0
    End Sub

    Private Sub LbTicket_TextChanged(sender As Object, e As EventArgs) Handles LbTicket.TextChanged
        ' Val treats non-numeric text as 0, so an empty label gives 0.
        TbTsnResult.Text = (Val(Lb200.Text) * Val(LbTicket.Text) * Prp_AdvanceDraw).ToString
    End Sub

    ''' <summary>
    ''' Clicking swaps the label between the contact phone and the balance, and sets the flag that
    ''' UpdateBalanceInformation checks.
    ''' </summary>
    Private Sub LbPhone_Click(sender As System.Object, e As System.EventArgs) Handles LbPhone.Click
        Dim Tb As Label
        Tb = sender
        If Tb.Text = ContactPhone_DJL Then
            Tb.Text = Format(Balance, "0.00")
            Prp_UpdateBalanceInfo = True
        Else
            Tb.Text = ContactPhone_DJL
            Prp_UpdateBalanceInfo = False
        End If
    End Sub

    ''' <summary>
    ''' Writes the balance only while the label is in balance mode, so a phone number being shown is
    ''' not overwritten.
    ''' </summary>
    Public Sub UpdateBalanceInformation()
        If Prp_UpdateBalanceInfo Then LbPhone.Text = Format(Balance, "0.00")
    End Sub

    ''' <summary>
    ''' Fills the combo with 01:00 PM, 06:00 PM and 08:00 PM and selects the first slot still ahead
    ''' of now; after 20:00 it falls back to 01:00 PM. The gate flag is set only after the text is
    ''' assigned, so this assignment does not reload tickets.
    ''' </summary>
    Private Sub CollectAdvanceDrawTime()
        ' Fully define these as Date
        Dim today As Date = DateTime.Today
        Dim TimeSlots As Date() = {
        today.AddHours(13), ' 01:00 PM
        today.AddHours(18), ' 06:00 PM
        today.AddHours(20)  ' 08:00 PM
    }


        ' Fill the ComboBox with formatted times
        CbDrawTime.Items.Clear()
        For Each slot As DateTime In TimeSlots
            CbDrawTime.Items.Add(slot.ToString("hh:mm tt"))
        Next

        ' Find the next upcoming time slot
        Dim NextSlot As Date?
        ' Date.Compare below 0 means now is earlier than the slot; at 14:30 the first slot that
        ' passes is 18:00.
        For Each slot As DateTime In TimeSlots
            If Date.Compare(Now, slot) < 0 Then
                NextSlot = slot
                Exit For
            End If
        Next

        ' Set the selected value
        If NextSlot.HasValue Then
            CbDrawTime.Text = NextSlot.Value.ToString("hh:mm tt")
        Else
            ' If all slots have passed, default to the first
            CbDrawTime.Text = TimeSlots(0).ToString("hh:mm tt")
        End If

        ' Enable the ComboBox and finalize state
        CbDrawTime.Enabled = True
        ' From here on, every change to the combo text reloads the grids.
        Prp_CollectedAdvanceDrawTime = True

        LbCurrentDraw.Text = "Current Draw " & CbDrawTime.Text
    End Sub

    ''' <summary>
    ''' Handles both text and index changes, so a single pick can run the reload twice. Each run
    ''' clears all three grids and reloads both series for the chosen slot.
    ''' </summary>
    Private Sub CbDrawTime_TextChanged(sender As Object, e As EventArgs) Handles CbDrawTime.TextChanged, CbDrawTime.SelectedIndexChanged
        If Prp_CollectedAdvanceDrawTime = False Then
            Exit Sub
        End If
        DgvSeries5.Rows.Clear()
        DgvSeries10_1.Rows.Clear()
        DgvSeries10_2.Rows.Clear()

        If CbDrawTime.Text = "01:00 PM" Then
            LoadTicketsDataFromTime("1", "5")
            LoadTicketsDataFromTime("1", "10")
        End If
        If CbDrawTime.Text = "06:00 PM" Then
            LoadTicketsDataFromTime("6", "5")
            LoadTicketsDataFromTime("6", "10")
        End If
        If CbDrawTime.Text = "08:00 PM" Then
            LoadTicketsDataFromTime("8", "5")
            LoadTicketsDataFromTime("8", "10")
        End If
        LbCurrentDraw.Text = "Current Draw " & CbDrawTime.Text
    End Sub

    ''' <summary>
    ''' Does nothing when the no-animation box is ticked. Otherwise it reads the entry at index
    ''' ResultsCount_DJL of the fetched results, so that index must be within the list filled by
    ''' ResultList.
    ''' </summary>
    Private Sub ShowResultAnimation()
        Dim PrevTime As Date = Now
        If CkbNoAnimation.Checked = True Then Exit Sub
        FrmResultAnim_DJL.DrawNumber = Prp_ResultLists(ResultsCount_DJL).datanumber
        FrmResultAnim_DJL.DrawTime = Prp_ResultLists(ResultsCount_DJL).timeslot
        FrmResultAnim_DJL.DrawBonus = Prp_ResultLists(ResultsCount_DJL).datax
        FrmResultAnim_DJL.Show()
        FrmResultAnim_DJL.Refresh()
    End Sub

    ''' <summary>
    ''' Drops TopMost so the launched window can appear, then starts the executable from whichever
    ''' of the two fixed install paths exists; if neither exists it shows a message.
    ''' </summary>
    Private Sub BtnAnyDesk_Click(sender As Object, e As EventArgs) Handles BtnAnyDesk.Click
        Try
            Me.TopMost = False
            If My.Computer.FileSystem.FileExists("C:\Program Files (x86)\AnyDesk\AnyDesk.exe") Then
                Dim x As Integer = Shell("C:\Program Files (x86)\AnyDesk\AnyDesk.exe", AppWinStyle.MinimizedFocus)
            ElseIf My.Computer.FileSystem.FileExists("C:\Program Files\AnyDesk\AnyDesk.exe") Then
                Dim x As Integer = Shell("C:\Program Files\AnyDesk\AnyDesk.exe", AppWinStyle.MinimizedFocus)
            Else
                MsgBox("AnyDesk has not installed or file not found!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
    End Sub

    ''' <summary>
    ''' Writes MRP_DJL into randomly chosen boxes Tb00–Tb99, each number used at most once. The
    ''' count comes from TbLP; non-numeric text gives 0 and nothing is filled.
    ''' </summary>
    Private Sub BtnLP_Click(sender As Object, e As EventArgs) Handles BtnLP.Click
        Dim TextBox As TextBox
        Dim ctrls As Control()
        Dim rand As New Random()
        Dim Itr As Integer = Val(TbLP.Text)
        Dim numbers As New List(Of Integer)
        Dim num As Integer = rand.Next(0, 100)

        ' The cap keeps the loop finite: before iteration i the list already holds i+1 distinct
        ' numbers, and the last pick at i = Itr−1 needs Itr+1 ≤ 100. A count of 100 would leave no
        ' unused number, and the While loop below would never end.
        If Itr > 99 Then
            MsgBox("Please enter number between 1 to 99", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        numbers.Add(num)
        ' The first number is drawn before the loop and each iteration draws the next, so one
        ' extra number is drawn and never used.
        For i As Integer = 0 To Itr - 1
            ctrls = Me.Controls.Find("Tb" & Format(num, "00"), False)

            If ctrls.Length > 0 Then
                TextBox = ctrls(0)
                TextBox.Text = MRP_DJL
            End If

            num = rand.Next(0, 100)
            While (numbers.IndexOf(num) <> -1)
                num = rand.Next(0, 100)
            End While
            numbers.Add(num)
        Next

        CalTotalTickets()

    End Sub

    ''' <summary>
    ''' Single-key shortcuts for the main buttons; F12 triggers a sale.
    ''' </summary>
    Private Sub FrmGame_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.B
                BtnBetDetails.PerformClick()
            Case Keys.C
                BtnClear.PerformClick()
            Case Keys.L
                BtnLP.PerformClick()
            Case Keys.R
                BtnReport.PerformClick()
            Case Keys.X
                BtnExit.PerformClick()
            Case Keys.F12
                BtnPrint.PerformClick()
        End Select
    End Sub

    Private Sub BtnDebug_Click(sender As Object, e As EventArgs) Handles BtnDebug.Click
        Dim Time As String
        Dim Kr As Integer

        LoadTicketsDataFromTime("6", "5")
    End Sub

    Private Sub BtnStart_DJL_Click(sender As Object, e As EventArgs)
        Me.Enabled = True
        Me.Show()
        Me.Focus()
        If GAME_120_CARDS_LOADED Then FrmGame_120Digits.Hide()
    End Sub

    ''' <summary>
    ''' Disables and hides this form, then shows and enables the chosen game form.
    ''' </summary>
    Private Sub BtnStart_120Cards_Click(sender As Object, e As EventArgs) Handles BtnStart_120Cards.Click
        Me.Enabled = False
        FrmGame_120Cards.Show()
        FrmGame_120Cards.Focus()
        FrmGame_120Cards.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_120Digit_Click(sender As Object, e As EventArgs) Handles BtnStart_120Digits.Click
        Me.Enabled = False
        FrmGame_120Digits.Show()
        FrmGame_120Digits.Focus()
        FrmGame_120Digits.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_Pick3_Click(sender As Object, e As EventArgs) Handles BtnStart_Pick3.Click
        Me.Enabled = False
        FrmGame_Pick3.Show()
        FrmGame_Pick3.Focus()
        FrmGame_Pick3.Enabled = True
        Me.Hide()
    End Sub

    Private Sub BtnStart_Dice_Click(sender As Object, e As EventArgs) Handles BtnStart_Dice.Click
        Me.Enabled = False
        FrmGame_Dice.Show()
        FrmGame_Dice.Focus()
        FrmGame_Dice.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Clicks in the tick column (2) of a data row toggle "√" and adjust the series counter given
    ''' by the grid's Tag (5 or 10). The total is refreshed after every click, even clicks outside
    ''' that column.
    ''' </summary>
    Private Sub DgvSeries_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvSeries5.CellClick, DgvSeries10_1.CellClick, DgvSeries10_2.CellClick
        If e.ColumnIndex = 2 And e.RowIndex <> -1 Then
            If sender.Item(e.ColumnIndex, e.RowIndex).value = "√" Then
                sender.Item(e.ColumnIndex, e.RowIndex).value = ""
                sender.ClearSelection()
                ' The decrement is skipped when the counter is already 0, so the counter never
                ' goes below zero.
                If sender.tag = 5 And TotalTickets_5 <> 0 Then
                    TotalTickets_5 -= 5
                End If
                If sender.tag = 10 And TotalTickets_10 <> 0 Then
                    TotalTickets_10 -= 10
                End If
            Else
                sender.Item(e.ColumnIndex, e.RowIndex).value = "√"
                If sender.tag = 5 Then
                    TotalTickets_5 += 5
                End If
                If sender.tag = 10 Then
                    TotalTickets_10 += 10
                End If
            End If
        End If
        CalTotalTickets()
    End Sub

    Private Sub BtnStart_2Digit_Click_1(sender As Object, e As EventArgs) Handles BtnStart_2Digit.Click
        Me.Enabled = False
        If GAME_2DIGIT_LOADED Then FrmGame_2Digit.Hide()
        If GAME_120_CARDS_LOADED Then Me.Hide()
        If GAME_PICK3_LOADED Then FrmGame_Pick3.Hide()

        FrmGame_2Digit.Show()
        FrmGame_2Digit.Focus()
        FrmGame_2Digit.Enabled = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Switches to the other game only when its login dialog returns OK; the dialog is disposed in
    ''' both cases.
    ''' </summary>
    Private Sub BtnStart_Dear_Click(sender As Object, e As EventArgs) Handles BtnStart_Dear.Click
        Dim frm = New FrmLogin_Dear()
        Dim result As DialogResult = frm.ShowDialog()

        If result = DialogResult.OK Then
            Me.Enabled = False
            FrmGame_Dear.Show()
            FrmGame_Dear.Focus()
            FrmGame_Dear.Enabled = True
            Me.Hide()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Restarts the countdown for 13:00 (tomorrow if already past), then changes the combo only if
    ''' it is not already showing that slot, avoiding a needless reload.
    ''' </summary>
    Private Sub Btn1PM_Click(sender As Object, e As EventArgs) Handles Btn1PM.Click
        StartCountdown(13, 0)
        If LbCurrentDraw.Text = "Current Draw 01:00 PM" Then Exit Sub
        CbDrawTime.Text = "01:00 PM"
    End Sub

    Private Sub Btn6PM_Click(sender As Object, e As EventArgs) Handles Btn6PM.Click
        StartCountdown(18, 0)
        If LbCurrentDraw.Text = "Current Draw 06:00 PM" Then Exit Sub
        CbDrawTime.Text = "06:00 PM"
    End Sub

    Private Sub Btn8PM_Click(sender As Object, e As EventArgs) Handles Btn8PM.Click
        StartCountdown(20, 0, True)
        If LbCurrentDraw.Text = "Current Draw 8:00 PM" Then Exit Sub
        CbDrawTime.Text = "08:00 PM"
    End Sub

    ''' <summary>
    ''' Lets backspace (code 8) and the digits 0–9 (codes 48–57) through and swallows every other
    ''' key.
    ''' </summary>
    Private Sub TbTSN_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TbTSN.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter, a non-empty code shorter than eight characters is rejected. Otherwise the claim is
    ''' sent, and on success the prize is shown and a claim receipt is printed; on failure the API's
    ''' last error is shown.
    ''' </summary>
    Private Sub TbTSN_KeyDown(sender As Object, e As KeyEventArgs) Handles TbTSN.KeyDown
        Dim tb As TextBox = sender
        If e.KeyCode = Keys.Return Then
            If tb.Text = "" Then Exit Sub

            If tb.Text.Length < 8 Then
                MsgBox("Barcode information must be eight digits", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            Dim API As ClsAPI_DJL
            API = New ClsAPI_DJL
            Dim Draw As String = Nothing
            Dim Mode As String = Nothing
            Dim prize As String = Nothing
            If API.Claim(tb.Text, "6", prize) Then
                MsgBox("Win " & prize, MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                PrintClaimReceipt(tb.Text, prize)
            Else
                MsgBox(API.GetLastError, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets the target to today at the given hour and minute; if that time has passed, it moves to
    ''' tomorrow at the same time, or to tomorrow at 13:00 when the rollover flag is set. At 14:00,
    ''' for example, (13, 0) targets tomorrow 13:00. The timer is then started.
    ''' </summary>
    Private Sub StartCountdown(targetHour As Integer, targetMinute As Integer, Optional rolloverToNextDay1PM As Boolean = False)
        Dim nowTime As DateTime = DateTime.Now

        ' Create today's draw time
        TargetDrawTime = New DateTime(nowTime.Year, nowTime.Month, nowTime.Day, targetHour, targetMinute, 0)

        ' If it's already passed
        If TargetDrawTime <= nowTime Then
            If rolloverToNextDay1PM Then
                TargetDrawTime = New DateTime(nowTime.Year, nowTime.Month, nowTime.Day, 13, 0, 0).AddDays(1)
            Else
                TargetDrawTime = TargetDrawTime.AddDays(1)
            End If
        End If

        TimerTimeLeft.Start()
    End Sub


    Private Sub TimerTimeLeft_Tick(sender As Object, e As EventArgs) Handles TimerTimeLeft.Tick
        Dim timeLeft As TimeSpan = TargetDrawTime - DateTime.Now
        ' Once the target passes, the label shows zero. The result is fetched only while the form
        ' is visible, and the animation plays only if the fetch succeeds. The timer then stops,
        ' and the countdown resumes only when StartCountdown is called again.
        If timeLeft.TotalSeconds <= 0 Then
            LbTimeLeft.Text = "00:00:00"
            ' The draw's result is fetched and played once its time has passed.
            If Me.Visible AndAlso New ClsAPI_DJL().ResultList(Prp_ResultLists) Then ShowResultAnimation()
            TimerTimeLeft.Stop()
        Else
            LbTimeLeft.Text = String.Format("{0:D2}:{1:D2}:{2:D2}", timeLeft.Hours, timeLeft.Minutes, timeLeft.Seconds)
        End If

        ' Each tick also disables printing after 19:45 and re-enables it before then, whatever
        ' state the button was in.
        Dim limitTime As New TimeSpan(19, 45, 0)
        If DateTime.Now.TimeOfDay > limitTime Then
            BtnPrint.Enabled = False
        Else
            BtnPrint.Enabled = True

        End If


    End Sub


End Class
