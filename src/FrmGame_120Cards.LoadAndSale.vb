' Runs the 120-cards game screen: loading, exit, sales and receipt printing. On load it applies
' images and mode flags, fetches game options, seeds the clock from the server timestamp and
' starts loops for the clock, the draw countdown, the result list and the game options. The loops
' share stop flags, which the Closed handler and the exit button set. The print button reads bets
' from four suit panels, builds JSON for the draw ids and bet values, and calls the sale API. On
' success, PrintBuyReceipt lays out the receipt lines and sends them to FrmPrint.
Imports System.Drawing.Printing
Partial Public Class FrmGame_120Cards
    Inherits System.Windows.Forms.Form

#Region "Any Event Code"
    Private Sub FrmGame_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Text = Title_120Cards

        If IO.File.Exists("Images/Jlogo.png") Then
            PbLogo.ImageLocation = "Images/Jlogo.png"
            PbLogo.Load()
        End If

        LbPhone.Text = ContactPhone_120Cards
        Lbresulttm.Text = resulttm_120Cards

        ' The png is used only when no jpg exists, so when both are present only the jpg is
        ' loaded.
        If IO.File.Exists("Images/background.png") AndAlso Not IO.File.Exists("Images/background.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/background.png")
        End If
        If IO.File.Exists("Images/background.jpg") Then
            Me.BackgroundImage = Image.FromFile("Images/background.jpg")
        End If

        ' Outside debug mode the form stays on top and the debug button is hidden. Demo mode also
        ' hides that button, starts Timer1 and keeps a fixed dialog border; otherwise the form is
        ' borderless.
        If DEBUG_MODE = False Then
            Me.TopMost = True
            BtnDebug.Visible = False
        End If

        If DEMO_MODE = True Then
            BtnDebug.Visible = False
            Timer1.Enabled = True
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If
        MRP_120Cards = 1
        ' The name and server time shown at once come from this game's options.
        Call (New ClsAPI_120Cards).GetGameOptions()
        UpdateLoginInfo()

        ' The clock is seeded from the timestamp that came with the game options, so the clock
        ' loop below starts from server time.
        Prp_CurrentTime = GetDateTimeFromUnix(Timestamp_120Cards)

        StartProcessCurrentTime()
        StartProcessNextDrawLeftTime()
        StartProcessGetResultList()
        StartProcessGetGameOptions()

        EnableDisableGames(PnlGamesList)

        ' Set last, so the flag is true only after all four loops have been started.
        GAME_120_CARDS_LOADED = True

    End Sub

    ''' <summary>
    ''' The three stop flags end this form's loops. If the user is logged in and Logout returns
    ''' False, the login form is not shown again.
    ''' </summary>
    Private Sub FrmGame_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        Prp_StopNextDrawLeftTime = True
        Prp_StopCurrentTime = True
        DoUntilProcessGetGameOptions = True

        If IsLogin = True Then
            If Logout() Then
                FrmLogin.Show()
            Else
                Exit Sub
            End If
        End If
        FrmLogin.Show()


    End Sub

    Private Sub BtnExit_Click(sender As System.Object, e As System.EventArgs) Handles BtnExit.Click
        Dim Response As MsgBoxResult = MsgBox("Do you want exit?", vbQuestion + vbYesNo)
        If Response = vbNo Then Exit Sub
        BtnExit.Enabled = False
        If IsLogin = True Then
            If Logout() Then
                ' Other game forms are closed only after a successful logout. Their loops are
                ' stopped before each Close, and each is enabled first: a form its start button
                ' left disabled ignores Close under Mono.
                IsLogin = False
                If GAME_2DIGIT_LOADED = True Then
                    My.Forms.FrmGame_2Digit.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_2Digit.Prp_StopNextDrawLeftTime = True
                    My.Forms.FrmGame_2Digit.DoUntilProcessGetGameOptions = True
                    My.Forms.FrmGame_2Digit.Enabled = True
                    My.Forms.FrmGame_2Digit.Close()

                End If
                If GAME_120_DIGITS_LOADED = True Then
                    My.Forms.FrmGame_120Digits.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_120Digits.Prp_StopNextDrawLeftTime = True
                    My.Forms.FrmGame_120Digits.DoUntilProcessGetGameOptions = True
                    My.Forms.FrmGame_120Digits.Enabled = True
                    My.Forms.FrmGame_120Digits.Close()

                End If
                If GAME_PICK3_LOADED = True Then
                    My.Forms.FrmGame_Pick3.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_Pick3.Prp_StopNextDrawLeftTime = True
                    My.Forms.FrmGame_Pick3.DoUntilProcessGetGameOptions = True
                    My.Forms.FrmGame_Pick3.Enabled = True
                    My.Forms.FrmGame_Pick3.Close()

                End If
                If GAME_DICE_LOADED = True Then
                    My.Forms.FrmGame_Dice.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_Dice.Prp_StopNextDrawLeftTime = True
                    My.Forms.FrmGame_Dice.DoUntilProcessGetGameOptions = True
                    My.Forms.FrmGame_Dice.Enabled = True
                    My.Forms.FrmGame_Dice.Close()

                End If
                If GAME_DJL_LOADED Then
                    My.Forms.FrmGame_DJL.Prp_StopCurrentTime = True
                    My.Forms.FrmGame_DJL.Enabled = True
                    My.Forms.FrmGame_DJL.Close()
                End If
                Me.Close()
            Else
                BtnExit.Enabled = True
                Exit Sub
            End If
        End If

        ' Reached when the user is not logged in. After a successful logout, Me.Close above has
        ' already raised Closed, which sets these same flags.
        Prp_StopNextDrawLeftTime = True
        Prp_StopCurrentTime = True
        DoUntilProcessGetGameOptions = True
        Me.Close()

        BtnExit.Enabled = True
    End Sub

    Private Sub BtnUpdateResult_Click(sender As System.Object, e As System.EventArgs) Handles BtnUpdateResult.Click
        Dim ClsAPI As New ClsAPI_120Cards

        ' Disabled while the API call runs so it cannot be clicked again; it is re-enabled on both
        ' outcomes.
        BtnUpdateResult.Enabled = False
        If ClsAPI.ResultList(Prp_ResultLists) Then
            Dim ResultIndex As Integer = 179
            ' On success the result display is redrawn from position 0 of Prp_ResultLists; on
            ' failure the API's last error is shown.
            SetResultValues(Prp_ResultLists, 0)
            If ResultIndex < 0 Then ResultIndex = 0
        Else
            MsgBox(ClsAPI.GetLastError, vbCritical)
        End If
        BtnUpdateResult.Enabled = True
    End Sub

    Private Sub BtnBetDetails_Click(sender As System.Object, e As System.EventArgs) Handles BtnBetDetails.Click
        FrmBetDetail.ShowDialog()
    End Sub

    Private Sub BtnResult_Click(sender As System.Object, e As System.EventArgs) Handles BtnResult.Click
        FrmResult.ShowDialog()
    End Sub

    Private Sub BtnReport_Click(sender As System.Object, e As System.EventArgs) Handles BtnReport.Click
        FrmReport.ShowDialog()
    End Sub

    Private Sub BtnPrint_Click(sender As System.Object, e As System.EventArgs) Handles BtnPrint.Click
        If NoInternet = True Then
            MsgBox("Check your Internet", vbExclamation, Application.ProductName)
            Exit Sub
        End If

        BtnPrint.Enabled = False
        Dim I As Integer
        Dim A() As Integer = Nothing
        Dim Qty As Integer = 1
        Dim ClsAPI As New ClsAPI_120Cards
        Dim Value As String = Nothing
        Dim ValueInt As Integer = 0
        Dim BarcodeNo As String = Nothing
        Dim TotalAmount As String = Nothing
        Dim DrawDate As String = Nothing
        Dim DrawTimeSlot As String = Nothing
        Dim DrawTimestamp As String = Nothing
        Dim UniqueId As String = Nothing
        Dim DigitBoxs() As Panel = {PnlSpades, PnlDiamonds, PnlHearts, PnlClubs}
        Dim BuyValuesList() As String = Nothing
        Dim BuyValuesAPI() As String = Nothing
        Dim JsonArray As String = Nothing
        ' Each of the four suit panels is queried twice. GetDigitsAndValues returns the receipt
        ' text and puts the amount in ValueInt; GetDigitsAndValuesForAPI returns the API fragment.
        ' Each array grows by one slot per non-empty result. The total loop further down reads A,
        ' BuyValuesList and BuyValuesAPI by the same index J.
        For I = 0 To UBound(DigitBoxs)
            Value = ""
            ValueInt = 0
            Value = GetDigitsAndValues(ValueInt, 1, DigitBoxs(I))
            If Value <> "" Then
                If A Is Nothing Then
                    ReDim A(0)
                Else
                    ReDim Preserve A(UBound(A) + 1)
                End If
                A(UBound(A)) = ValueInt
                If BuyValuesList Is Nothing Then
                    ReDim BuyValuesList(0)
                Else
                    ReDim Preserve BuyValuesList(UBound(BuyValuesList) + 1)
                End If
                BuyValuesList(UBound(BuyValuesList)) = Value
            End If

            Value = GetDigitsAndValuesForAPI(I, DigitBoxs(I))
            If Value <> "" Then
                If BuyValuesAPI Is Nothing Then
                    ReDim BuyValuesAPI(0)
                Else
                    ReDim Preserve BuyValuesAPI(UBound(BuyValuesAPI) + 1)
                End If
                BuyValuesAPI(UBound(BuyValuesAPI)) = Value
            End If

        Next


        ' Balance refreshes are paused during the sale and switched back on in both branches.
        Prp_UpdateBalanceInfo = False
        If BuyValuesAPI Is Nothing Then
            MsgBox("Please place your Bet.", vbExclamation)
            Prp_UpdateBalanceInfo = True
        Else
            Dim EndTime As New Date(Now.Year, Now.Month, Now.Day, 23, 57, 0) ' HH:MM:SS
            Dim Diffrence As TimeSpan = EndTime - Now
            ' SecondsLeft counts the seconds from now until 23:57 today.
            Dim SecondsLeft As Integer = (Diffrence.Hours * 3600) + (Diffrence.Minutes * 60) + Diffrence.Seconds

            ' This counts 6-minute draws backward from draw 150 at 23:57. For example, at 23:00
            ' SecondsLeft is 3420, 3420/360 is 9.5, and 150 - 9.5 = 140.5, which rounds up to draw
            ' 141.
            Dim AdvDrawNextIndex As Integer = CInt(Math.Ceiling(150 - (SecondsLeft / 360)))
            ' Before the first draw of the day the result is zero or negative, so the index is
            ' clamped to 1.
            If AdvDrawNextIndex < 1 Then AdvDrawNextIndex = 1
            ' Entries from index 7 onward start later by SelectedIndex - 6 draws, so index 7 adds
            ' 1 and index 9 adds 3.
            If CbDrawTime.SelectedIndex >= 7 Then
                AdvDrawNextIndex = AdvDrawNextIndex + (CbDrawTime.SelectedIndex - 6)
            End If
            ' A "Next " entry buys SelectedIndex * 5 consecutive draws, so index 2 gives 10 draws.
            ' Otherwise Qty stays 1.
            If CbDrawTime.Text.Contains("Next ") Then Qty = CbDrawTime.SelectedIndex * 5

            For I = 1 To Qty
                ' '#' stands in for a double quote, and each entry ends with a comma. The next
                ' line drops the last comma and wraps the list, so Qty 2 from draw 141 gives
                ' [{"id":"141"},{"id":"142"}].
                JsonArray = JsonArray & "{#id#:#" & AdvDrawNextIndex.ToString & "#},"
                AdvDrawNextIndex = AdvDrawNextIndex + 1
            Next
            JsonArray = "[" & JsonArray.Remove(JsonArray.Length - 1, 1).Replace("#", Chr(34)) & "]"

            Dim TotalAmt As String = Nothing
            Dim GameValues As String = Nothing
            Dim Values As String = Nothing
            Dim J As Integer = 0
            For J = 0 To UBound(BuyValuesList)
                ' The total is the sum of the panel amounts. For "Next " entries it is then
                ' multiplied by the same draw count that set Qty.
                TotalAmt = TotalAmt + A(J)
                GameValues = GameValues & BuyValuesList(J)
                Values = Values & BuyValuesAPI(J)
            Next
            If CbDrawTime.Text.Contains("Next ") Then TotalAmt = TotalAmt * (CbDrawTime.SelectedIndex * 5)

            ' As with the draw ids, the last character of the joined fragments is removed, '#'
            ' becomes a quote and the result is bracketed into a JSON array.
            Values = "[" & Values.Remove(Values.Length - 1, 1).Replace("#", Chr(34)) & "]" ' Make values is Json from

            If ClsAPI.Sale("2", Values, JsonArray, BarcodeNo, UniqueId, DrawDate, DrawTimeSlot, False) Then
                DrawTimestamp = Format(Now, "dd-MM-yyyy ")
                ' The summed amount is passed in the Qty slot and twice it in the TotalAmt slot.
                ' The current time fills drawTimeStamp, today's date fills DrawDate, UniqueId
                ' fills DrawTimeSlot and GameMessage fills URL.
                PrintBuyReceipt(GameValues, BarcodeNo, Digit_120Cards, TotalAmt.ToString, MRP_120Cards, (TotalAmt * 2).ToString, Format(Now, "hh:mm:ss"), DrawTimestamp, UniqueId, GameMessage)
            Else
                MsgBox("Buy has been failed, " & ClsAPI.GetLastError, vbExclamation)
            End If

            Prp_UpdateBalanceInfo = True
            UpdateBalanceInformation()
            ClearDigitsValues()
        End If

        ' For the first six entries, the combo text is reset to the next draw time after each
        ' attempt.
        If CbDrawTime.SelectedIndex <= 5 Then
            CbDrawTime.Text = Format(Prp_NextDrawTime, "hh:mm tt")
        End If

        BtnPrint.Enabled = True
    End Sub
#End Region

#Region "Any Functions Here"
    Private Function Logout() As Boolean
        Return True
    End Function

    Private Sub UpdateLoginInfo()
        LbAgentId.Text = UserName
        LbAgentName.Text = RetailerName_120Cards
        UpdateBalanceInformation()
    End Sub

#End Region

    ''' <summary>
    ''' Builds the receipt as an array of text lines, hands it to FrmPrint to print, and returns the
    ''' same lines. Its layout depends on Prp_AdvanceDraw: above 1 it prints one line per draw,
    ''' otherwise a single barcode line.
    ''' </summary>
    Public Function PrintBuyReceipt(ByVal Values As String, ByVal Barcode As String, ByVal Digit As String, ByVal Qty As Integer, ByVal MRP As Double, ByVal TotalAmt As Double, ByVal drawTimeStamp As String, Optional ByVal DrawDate As String = Nothing, Optional ByVal DrawTimeSlot As String = Nothing, Optional ByVal URL As String = Nothing) As String()

        Dim ArrReceipt(4) As String
        Dim Space As String = "    "
        Space = ""

        ' Values are split on ';' and grouped three per line. r is count/3 rounded up, and v gets
        ' r + 1 slots. With 7 values, v(0) to v(2) hold 3, 3 and 1 values, and v(3) is a spacer.
        Dim ValuStr() As String = Split(Values, ";", , CompareMethod.Binary)
        Dim [rem] As Integer = 0
        Dim r As Integer = Math.DivRem(ValuStr.Length, 3, [rem])

        If [rem] > 0 Then
            r = r + 1
        End If

        Dim v(r) As String
        Dim J As Integer = 0

        ' Up to three values all go into v(0), and v(1) becomes a spacer line.
        If ValuStr.Length <= 3 Then
            For I As Integer = LBound(ValuStr) To UBound(ValuStr)
                v(J) += ValuStr(I) & "  "
            Next
            J = J + 1
            v(J) += "  "
        Else
            For I As Integer = LBound(ValuStr) To UBound(ValuStr)
                v(J) += ValuStr(I) & "  "
                I = I + 1
                If I > UBound(ValuStr) Then
                    J = J + 1
                    v(J) += "  "
                    Exit For
                End If
                v(J) += ValuStr(I) & "  "
                I = I + 1
                If I > UBound(ValuStr) Then
                    J = J + 1
                    v(J) += "  "
                    Exit For
                End If
                v(J) += ValuStr(I) & "  "
                J = J + 1
            Next
        End If

        If URL Is Nothing Then URL = Fallback_URL_120Cards

        ' For several draws, Barcode and DrawTimeSlot are comma-separated lists paired by
        ' position, giving one "slot : barcode" line per draw. DrawTimeSlot needs at least as many
        ' entries as Barcode.
        If Prp_AdvanceDraw > 1 Then
            Dim BarcodeArr() As String = Barcode.Split(",")
            Dim DrawTimeSlotArr() As String = DrawTimeSlot.Split(",")
            ReDim ArrReceipt(1)
            ArrReceipt(0) = "Jackpot : " & UserName
            ReDim Preserve ArrReceipt(1 + UBound(BarcodeArr))
            Dim K As Integer
            For K = 0 To UBound(BarcodeArr)
                ArrReceipt(K + 1) = (DrawTimeSlotArr(K) & " : " & BarcodeArr(K))
            Next

            ReDim Preserve ArrReceipt(UBound(ArrReceipt) + 3)
            ArrReceipt(UBound(ArrReceipt) - 2) = Digit
            ArrReceipt(UBound(ArrReceipt) - 1) = DrawDate & " Draw " & DrawTimeSlotArr(0)
            ArrReceipt(UBound(ArrReceipt)) = "--------------------------------------------------"

            ' The array grows by v.Length - 1, and v(0) through v(UBound - 1) are copied in order
            ' right after the separator. The last slot of v is not copied.
            ReDim Preserve ArrReceipt(ArrReceipt.Length + v.Length - 2)
            For I As Integer = 0 To UBound(v) - 1
                ArrReceipt(UBound(ArrReceipt) - v.Length + (I + 2)) = v(I)
            Next

            ' The new upper bound adds four lines: a separator, quantity and total, the timestamp,
            ' and the URL.
            ReDim Preserve ArrReceipt(ArrReceipt.Length + 3)
            ArrReceipt(UBound(ArrReceipt) - 3) = "--------------------------------------------------"
            ArrReceipt(UBound(ArrReceipt) - 2) = "Qty : " & Qty.ToString & " Total : " & TotalAmt.ToString
            ArrReceipt(UBound(ArrReceipt) - 1) = drawTimeStamp
            ArrReceipt(UBound(ArrReceipt)) = URL

        Else
            ArrReceipt(0) = "Jackpot : " & UserName
            ArrReceipt(1) = "Barcode : " & Barcode
            ArrReceipt(2) = Digit

            ArrReceipt(3) = DrawDate & " Draw " & DrawTimeSlot
            ArrReceipt(4) = "--------------------------------------------------"

            ReDim Preserve ArrReceipt(UBound(ArrReceipt) + UBound(v) + 1)
            For K As Integer = 5 To UBound(ArrReceipt)
                ArrReceipt(K) = Space & v(K - 5)
            Next

            ReDim Preserve ArrReceipt(UBound(ArrReceipt) + 3)
            ArrReceipt(UBound(ArrReceipt) - 3) = Space & "--------------------------------------------------"
            ArrReceipt(UBound(ArrReceipt) - 2) = Space & "Qty : " & Qty.ToString & " Total : " & TotalAmt.ToString

            ' A timestamp without ':' is treated as a Unix time and formatted as hh:mm:ss.
            If drawTimeStamp.Contains(":") = False Then drawTimeStamp = Format(GetDateTimeFromUnix(drawTimeStamp), "hh:mm:ss")

            ArrReceipt(UBound(ArrReceipt) - 1) = Space & drawTimeStamp
            ArrReceipt(UBound(ArrReceipt)) = Space & URL
        End If


        ' The lines go to FrmPrint at size 8 in bold, and its print handler is called at once, so
        ' printing needs no user action.
        My.Forms.FrmPrint.Intializaton(ArrReceipt, 8, FontStyle.Bold)
        My.Forms.FrmPrint.BtnPrint_Click(Nothing, Nothing)

        Return ArrReceipt
    End Function

#Region "Marquee Text"
    Private Sub WriteNextDrawLeftTime(ByVal TimeLeft As String, ByVal SetResultValue As Boolean)
        Try
            LbTimeLeft.Text = TimeLeft

            ' Printing is disabled once less than 10 seconds remain before the draw, meaning hour
            ' and minute are both 0.
            If Prp_NextDrawLeftTime.Hour = 0 And Prp_NextDrawLeftTime.Minute = 0 And Prp_NextDrawLeftTime.Second < 10 Then
                BtnPrint.Enabled = False
            Else
                BtnPrint.Enabled = True
            End If

            ' When a draw completes, winnings and results are refreshed, and advance draw times
            ' are marked for collection again. The animation plays only if its flag is set and the
            ' form is visible; otherwise the flag is set so the next draw can show it.
            If SetResultValue Then
                GetWinAmount()
                SetResultValues(Prp_ResultLists, 0)
                Prp_CollectedAdvanceDrawTime = False
                If Prp_ShowResultAnimation And Me.Visible Then
                    ShowResultAmimation()
                Else
                    Prp_ShowResultAnimation = True
                End If
            End If
            ' Advance draw times are collected when the flag is False, which the block above sets
            ' after each draw.
            If Prp_CollectedAdvanceDrawTime = False Then
                CollectAdvanceDrawTime()
            End If
        Catch ex As Exception
            ' Errors are swallowed so the countdown keeps running, and they are printed only in
            ' debug mode.
            If DEBUG_MODE Then Debug.Print("Failed to process WNDLT " & ex.Message)

        End Try
    End Sub

    Private Sub WriteCurrentTime(ByVal CurrentTime As String)
        LbTime.Text = CurrentTime

    End Sub
    ''' <summary>
    ''' Refreshes the agent name, balance and server-based clock from the latest options. Closing
    ''' the form when DoLogout is set runs the Closed handler, which stops the loops.
    ''' </summary>
    Private Sub WriteLoginLifeTime(ByVal DoLogout As Boolean)
        LbAgentId.Text = UserName
        UpdateBalanceInformation()
        LbAgentName.Text = RetailerName_120Cards
        Prp_CurrentTime = GetDateTimeFromUnix(Timestamp_120Cards)
        If DoLogout Then
            Me.Close()
        End If

    End Sub
#End Region

End Class
