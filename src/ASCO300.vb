''' <summary>
''' Polls a block of holding registers into the shared modread array and turns the words into
''' dashboard readings. ASCODataUpdate does the read, scales words 3 to 10 in place, and maps
''' status, mode and timer codes to colours and text through the small lookup functions. It writes
''' every field onto f1 and then calls TestValues to colour the pickup and dropout labels against
''' fixed windows, with whitelabels as the reset path. ASCOScreenUpdate runs separately, only once
''' modread exists, and steps the dashboard meters toward their meterval targets. Any exception
''' during a poll becomes a red status message instead of propagating.
''' </summary>
Module ASCO300
    ''' <summary>
    ''' Update list of variables read by other parts of the program
    ''' </summary>
    Sub ASCODataUpdate()
        ' Everything after the read, including TestValues and the lookup calls, sits inside this
        ' Try. A failed read or a conversion error in any later step ends the pass in the Catch
        ' block, and fields already written in this pass keep their new values.
        Try
            Call ReadHoldingRegisters(100, 0, 53)


            ' When GoodData is false, nothing on the form changes and no error is shown, so the
            ' previous readings stay.
            If GoodData Then
                ' Words 3 to 10 are divided by ten in modread itself, not just on screen, so
                ' ASCOScreenUpdate and any other reader of modread see the scaled values. Words 32
                ' to 37 stay raw in the array and are divided only when formatted below.
                For index = 3 To 10
                    modread(index) /= 10
                Next

                ' The colour functions only test for zero versus non-zero.
                f1.ASFAULTIND.ButtonColor = ASCOFAULT(modread(1))
                ' Word 2 packs two statuses. The high byte is masked but not shifted, which is
                ' enough because ASCONSTAT only tests for zero. For a word of &H0100 the high part
                ' is non-zero (gray), and the low byte is zero, so the next line turns ASESTATUS
                ' orange.
                f1.ASNSTATUS.ButtonColor = ASCONSTAT(modread(2) And &HFF00)
                f1.ASESTATUS.ButtonColor = ASCOESTAT(modread(2) And &HFF)
                f1.ASGENAB.Value = modread(3)
                f1.ASGENBC.Value = modread(4)
                f1.ASGENCA.Value = modread(5)

                f1.ASGENHZ.Value = modread(6)
                f1.ASUTILAB.Value = modread(7)
                f1.ASUTILBC.Value = modread(8)
                f1.ASUTILCA.Value = modread(9)
                f1.ASUTILHZ.Value = modread(10)

                f1.ASACTIVETD.Text = ASCOTimermode(modread(11))
                f1.ASBATT.Text = modread(12) / 10
                ' Timer words are seconds that ASCOTIME turns into an MMSS-style integer, so 125
                ' becomes 205.
                f1.ASRTDELAY.Value = ASCOTIME(modread(13))
                f1.ASTRDELAY.Value = ASCOTIME(modread(14))
                f1.ASTIMER.Value = ASCOTIME(modread(15))

                f1.ASEXERCISE.Text = modread(18)
                f1.ASMODE.Text = ASCOmode(modread(19))

                ' Pickup and dropout words are tenths shown with one decimal, so 1871 becomes
                ' "187.1". TestValues later reads these strings back as numbers.
                f1.ASGENPICK.Text = (modread(32) / 10).ToString("F1")
                f1.ASGENDROP.Text = (modread(33) / 10).ToString("F1")
                f1.ASUTILPICK.Text = (modread(34) / 10).ToString("F1")
                f1.ASUTILDROP.Text = (modread(35) / 10).ToString("F1")
                f1.ASFREQDROP.Text = (modread(36) / 10).ToString("F1")
                f1.ASFREQPICK.Text = (modread(37) / 10).ToString("F1")

                f1.ASGENSCALE.Text = modread(38)
                f1.ASUTILSCALE.Text = modread(39)

                ' Together, the three port fields form the triplet that TestValues matches to pick
                ' its threshold table.
                f1.ASMCPORT1.Text = modread(41)
                f1.ASMCPORT2.Text = modread(40)
                f1.ASMCPORT3.Text = modread(42)
                f1.ASID.Text = modread(43)

                f1.ASGENABRAW.Text = modread(44)
                f1.ASGENBCRAW.Text = modread(45)
                f1.ASGENCARAW.Text = modread(46)
                f1.ASUTILABRAW.Text = modread(47)
                f1.ASUTILBCRAW.Text = modread(48)
                f1.ASUTILCARAW.Text = modread(49)
                f1.ASAN1RAW.Text = modread(50)
                f1.ASAN2RAW.Text = modread(51)

                f1.ASSOFT.Text = modread(52)
                ' VCCY drops every trailing zero of word 52 and puts a point after the first
                ' remaining digit: 120 gives "12" and then "1.2", and 105 gives "1.05". A word of
                ' 0 trims to an empty string, where Insert at position 1 throws and the pass ends
                ' in the Catch block.
                f1.VCCY.Text = (modread(52)).ToString().TrimEnd("0"c).Insert(1, ".")


                ' This call must follow the label writes above, since every comparison it makes
                ' reads those labels back.
                TestValues()

            End If
        Catch
            ' The exception itself is discarded. The dash control is clicked, the status box shows
            ' MODBUS ERROR in red, and LabelTimer is started.
            f1.dash.PerformClick()
            f1.statusbx.Text = "MODBUS ERROR"
            f1.statusbx.ForeColor = Color.Red
            f1.LabelTimer.Start()
        End Try
    End Sub


    ''' <summary>
    ''' Meant to be called repeatedly. Each call moves every digital meter on the dashboard tab
    ''' toward its meterval target, keyed by the meter's Tag, by one step of 100 or a final snap, so
    ''' displays glide rather than jump.
    ''' </summary>
    Sub ASCOScreenUpdate()
        ' modread stays Nothing until a read has filled it, and the assignments at the end index
        ' into it, so the method exits early before the first poll.
        If modread Is Nothing Then Return


        ' Group boxes on the page found as ASCODashTab are visited in Tag order. Only
        ' LBDigitalMeter controls directly inside each box are touched.
        For Each grpx As GroupBox In f1.TabControl1.TabPages.Item(f1.TabControl1.TabPages.IndexOf(f1.ASCODashTab)).Controls.OfType(Of GroupBox).OrderBy(Function(t) t.Tag)

            For Each meterx As LBSoft.IndustrialCtrls.Meters.LBDigitalMeter In grpx.Controls.OfType(Of LBSoft.IndustrialCtrls.Meters.LBDigitalMeter)

                ' Both checks run in the same pass, so an overshoot from the first is undone by
                ' the second. For a target of 250 starting from 0, the first call gives 100; the
                ' second gives 200, and the remaining gap of 50 snaps the meter to 250. Starting
                ' from 240, the meter goes to 340, back to 240, then snaps to 250.
                If meterx.Value < meterval(meterx.Tag) Then
                    meterx.Value += 100

                End If
                If meterx.Value > meterval(meterx.Tag) Then
                    meterx.Value -= 100

                End If

                ' A gap under 100 is closed in one step, so a meter within one step of its target
                ' lands on it instead of stepping past and back.
                If Math.Abs(meterx.Value - meterval(meterx.Tag)) < 100 Then meterx.Value = meterval(meterx.Tag)

            Next
        Next


        ' After the loop these eight meters are set outright: ASGENAB from meterval(3) and the
        ' rest from the already scaled modread words 4 to 10. These values win over any stepping
        ' the loop applied to the same controls in this call.
        f1.ASGENAB.Value = meterval(3)
        f1.ASGENBC.Value = modread(4)
        f1.ASGENCA.Value = modread(5)

        f1.ASGENHZ.Value = modread(6)
        f1.ASUTILAB.Value = modread(7)
        f1.ASUTILBC.Value = modread(8)
        f1.ASUTILCA.Value = modread(9)
        f1.ASUTILHZ.Value = modread(10)
    End Sub

    ''' <summary>
    ''' Update to ASCO Variables
    ''' Convert ASCO Message to strings
    ''' </summary>
    Function ASCOmode(ASmodenum As Integer) As String
        ' Codes 5 and 6, and any other unlisted value, fall through to their number as text, so an
        ' unknown mode still shows something.
        Select Case ASmodenum
            Case 0
                Return "Normal Start"
            Case 1
                Return "Normal Run"
            Case 2
                Return "Emergency Start"
            Case 3
                Return "Emergency Run"
            Case 4
                Return "Self Exercise"
            Case 7
                Return "Cooldown"
            Case Else
                Return ASmodenum.ToString
        End Select
    End Function

    ''' <summary>
    ''' Update to ASCO Variables
    ''' Convert ASCO Message to strings
    ''' </summary>
    Function ASCOTimermode(AStimenum As Integer) As String
        ' The codes are not contiguous, and any value not listed, such as 3 or 4, is returned as
        ' its decimal text.
        Select Case AStimenum
            Case 0
                Return "No Timer"
            Case 18
                Return "Transfer Test"

            Case 1
                Return "Power Failure"

            Case 19
                Return "E/N Retransfer"
            Case 2
                Return "Engine Starting"
            Case 34
                Return "Cooldown"

            Case 5
                Return "N/E Warmup"

            Case Else
                Return AStimenum.ToString
        End Select
    End Function

    Function ASCOFAULT(ASFAULT As Integer) As System.Drawing.Color
        If ASFAULT = 0 Then
            Return Color.Gray
        Else
            Return Color.Red
        End If
    End Function
    ''' <summary>
    ''' ASCONSTAT and ASCOESTAT invert the sense of ASCOFAULT: a zero input gets the highlighted
    ''' colour (green or orange), and any non-zero input is gray.
    ''' </summary>
    Function ASCONSTAT(ASSTAT As Integer) As System.Drawing.Color
        If ASSTAT = 0 Then
            Return Color.Green
        Else
            Return Color.Gray
        End If
    End Function
    Function ASCOESTAT(ASSTAT As Integer) As System.Drawing.Color
        If ASSTAT = 0 Then
            Return Color.Orange
        Else
            Return Color.Gray
        End If
    End Function


    ''' <summary>
    ''' Returns minutes times 100 plus seconds, which reads as MM SS on a meter. 125 s is 2 min 5 s
    ''' and gives 205. Hours are dropped, so 3725 s (1 h 2 min 5 s) also gives 205. Seconds never
    ''' exceed 59, so the last two digits stay in range.
    ''' </summary>
    Function ASCOTIME(ASTIME As Integer) As Integer
        Dim t As TimeSpan = TimeSpan.FromSeconds(ASTIME)
        Return (t.Minutes * 100) + (t.Seconds)


    End Function

    ''' <summary>
    ''' Colours each of the six pickup and dropout labels pale green when it lies inside a window
    ''' two units wide. The window's target is chosen by nominal voltage and by the port triplet;
    ''' any label outside its window turns white.
    ''' </summary>
    Sub TestValues()
        Dim voltage As Integer
        ' Nominal voltage comes from the ASUTILAB meter, already scaled by ten. The bounds are
        ' exclusive and the bands leave gaps, so a reading of 215, 230 or 500 sets nothing,
        ' voltage stays 0, and Case Else whitens all labels.
        If f1.ASUTILAB.Value > 200 And f1.ASUTILAB.Value < 215 Then voltage = 208
        If f1.ASUTILAB.Value > 235 And f1.ASUTILAB.Value < 245 Then voltage = 240
        If f1.ASUTILAB.Value > 470 And f1.ASUTILAB.Value < 490 Then voltage = 480

        Select Case voltage
            Case 208

                ' Label text is compared with numbers by conversion to Double, so "187.0" against
                ' 186..188 is in range and turns pale green, while "188.1" is out and turns white.
                ' Each of the three known triplets has its own window per label.
                If f1.ASMCPORT1.Text = 0 And f1.ASMCPORT2.Text = 0 And f1.ASMCPORT3.Text = 1 Then
                    If f1.ASGENPICK.Text >= 186 And f1.ASGENPICK.Text <= 188 Then f1.ASGENPICK.ForeColor = Color.PaleGreen Else f1.ASGENPICK.ForeColor = Color.White
                    If f1.ASUTILPICK.Text >= 186 And f1.ASUTILPICK.Text <= 188 Then f1.ASUTILPICK.ForeColor = Color.PaleGreen Else f1.ASUTILPICK.ForeColor = Color.White
                    If f1.ASFREQPICK.Text >= 47 And f1.ASFREQPICK.Text <= 49 Then f1.ASFREQPICK.ForeColor = Color.PaleGreen Else f1.ASFREQPICK.ForeColor = Color.White
                    If f1.ASGENDROP.Text >= 155 And f1.ASGENDROP.Text <= 157 Then f1.ASGENDROP.ForeColor = Color.PaleGreen Else f1.ASGENDROP.ForeColor = Color.White
                    If f1.ASUTILDROP.Text >= 145 And f1.ASUTILDROP.Text <= 147 Then f1.ASUTILDROP.ForeColor = Color.PaleGreen Else f1.ASUTILDROP.ForeColor = Color.White
                    If f1.ASFREQDROP.Text >= 44 And f1.ASFREQDROP.Text <= 46 Then f1.ASFREQDROP.ForeColor = Color.PaleGreen Else f1.ASFREQDROP.ForeColor = Color.White
                ElseIf f1.ASMCPORT1.Text = 255 And f1.ASMCPORT2.Text = 255 And f1.ASMCPORT3.Text = 254 Then
                    If f1.ASGENPICK.Text >= 178 And f1.ASGENPICK.Text <= 180 Then f1.ASGENPICK.ForeColor = Color.PaleGreen Else f1.ASGENPICK.ForeColor = Color.White
                    If f1.ASUTILPICK.Text >= 188 And f1.ASUTILPICK.Text <= 190 Then f1.ASUTILPICK.ForeColor = Color.PaleGreen Else f1.ASUTILPICK.ForeColor = Color.White
                    ' The second and third triplets use 57–59 for frequency pickup and 54–56 for
                    ' dropout, where the first uses 47–49 and 44–46.
                    If f1.ASFREQPICK.Text >= 57 And f1.ASFREQPICK.Text <= 59 Then f1.ASFREQPICK.ForeColor = Color.PaleGreen Else f1.ASFREQPICK.ForeColor = Color.White
                    If f1.ASGENDROP.Text >= 149 And f1.ASGENDROP.Text <= 151 Then f1.ASGENDROP.ForeColor = Color.PaleGreen Else f1.ASGENDROP.ForeColor = Color.White
                    If f1.ASUTILDROP.Text >= 178 And f1.ASUTILDROP.Text <= 180 Then f1.ASUTILDROP.ForeColor = Color.PaleGreen Else f1.ASUTILDROP.ForeColor = Color.White
                    If f1.ASFREQDROP.Text >= 54 And f1.ASFREQDROP.Text <= 56 Then f1.ASFREQDROP.ForeColor = Color.PaleGreen Else f1.ASFREQDROP.ForeColor = Color.White
                ElseIf f1.ASMCPORT1.Text = 5 And f1.ASMCPORT2.Text = 154 And f1.ASMCPORT3.Text = 161 Then
                    If f1.ASGENPICK.Text >= 186 And f1.ASGENPICK.Text <= 188 Then f1.ASGENPICK.ForeColor = Color.PaleGreen Else f1.ASGENPICK.ForeColor = Color.White
                    If f1.ASUTILPICK.Text >= 186 And f1.ASUTILPICK.Text <= 188 Then f1.ASUTILPICK.ForeColor = Color.PaleGreen Else f1.ASUTILPICK.ForeColor = Color.White
                    If f1.ASFREQPICK.Text >= 57 And f1.ASFREQPICK.Text <= 59 Then f1.ASFREQPICK.ForeColor = Color.PaleGreen Else f1.ASFREQPICK.ForeColor = Color.White
                    If f1.ASGENDROP.Text >= 155 And f1.ASGENDROP.Text <= 157 Then f1.ASGENDROP.ForeColor = Color.PaleGreen Else f1.ASGENDROP.ForeColor = Color.White
                    If f1.ASUTILDROP.Text >= 176 And f1.ASUTILDROP.Text <= 178 Then f1.ASUTILDROP.ForeColor = Color.PaleGreen Else f1.ASUTILDROP.ForeColor = Color.White
                    If f1.ASFREQDROP.Text >= 54 And f1.ASFREQDROP.Text <= 56 Then f1.ASFREQDROP.ForeColor = Color.PaleGreen Else f1.ASFREQDROP.ForeColor = Color.White
                Else
                    ' A 208 reading with an unrecognised triplet still clears every highlight.
                    Call whitelabels()
                End If

            Case 240


                If f1.ASMCPORT1.Text = 0 And f1.ASMCPORT2.Text = 0 And f1.ASMCPORT3.Text = 1 Then
                    ' With triplet 0, 0, 1 at 240, a generator pickup of "216.0" turns pale green
                    ' and "218.5" white.
                    If f1.ASGENPICK.Text >= 215 And f1.ASGENPICK.Text <= 217 Then f1.ASGENPICK.ForeColor = Color.PaleGreen Else f1.ASGENPICK.ForeColor = Color.White
                    If f1.ASUTILPICK.Text >= 215 And f1.ASUTILPICK.Text <= 217 Then f1.ASUTILPICK.ForeColor = Color.PaleGreen Else f1.ASUTILPICK.ForeColor = Color.White
                    If f1.ASFREQPICK.Text >= 47 And f1.ASFREQPICK.Text <= 49 Then f1.ASFREQPICK.ForeColor = Color.PaleGreen Else f1.ASFREQPICK.ForeColor = Color.White
                    If f1.ASGENDROP.Text >= 179 And f1.ASGENDROP.Text <= 181 Then f1.ASGENDROP.ForeColor = Color.PaleGreen Else f1.ASGENDROP.ForeColor = Color.White
                    If f1.ASUTILDROP.Text >= 167 And f1.ASUTILDROP.Text <= 169 Then f1.ASUTILDROP.ForeColor = Color.PaleGreen Else f1.ASUTILDROP.ForeColor = Color.White
                    If f1.ASFREQDROP.Text >= 44 And f1.ASFREQDROP.Text <= 46 Then f1.ASFREQDROP.ForeColor = Color.PaleGreen Else f1.ASFREQDROP.ForeColor = Color.White
                ElseIf f1.ASMCPORT1.Text = 255 And f1.ASMCPORT2.Text = 255 And f1.ASMCPORT3.Text = 254 Then
                    If f1.ASGENPICK.Text >= 206 And f1.ASGENPICK.Text <= 208 Then f1.ASGENPICK.ForeColor = Color.PaleGreen Else f1.ASGENPICK.ForeColor = Color.White
                    If f1.ASUTILPICK.Text >= 217 And f1.ASUTILPICK.Text <= 219 Then f1.ASUTILPICK.ForeColor = Color.PaleGreen Else f1.ASUTILPICK.ForeColor = Color.White
                    If f1.ASFREQPICK.Text >= 57 And f1.ASFREQPICK.Text <= 59 Then f1.ASFREQPICK.ForeColor = Color.PaleGreen Else f1.ASFREQPICK.ForeColor = Color.White
                    If f1.ASGENDROP.Text >= 171 And f1.ASGENDROP.Text <= 173 Then f1.ASGENDROP.ForeColor = Color.PaleGreen Else f1.ASGENDROP.ForeColor = Color.White
                    If f1.ASUTILDROP.Text >= 206 And f1.ASUTILDROP.Text <= 208 Then f1.ASUTILDROP.ForeColor = Color.PaleGreen Else f1.ASUTILDROP.ForeColor = Color.White
                    If f1.ASFREQDROP.Text >= 54 And f1.ASFREQDROP.Text <= 56 Then f1.ASFREQDROP.ForeColor = Color.PaleGreen Else f1.ASFREQDROP.ForeColor = Color.White
                ElseIf f1.ASMCPORT1.Text = 5 And f1.ASMCPORT2.Text = 154 And f1.ASMCPORT3.Text = 161 Then
                    If f1.ASGENPICK.Text >= 215 And f1.ASGENPICK.Text <= 217 Then f1.ASGENPICK.ForeColor = Color.PaleGreen Else f1.ASGENPICK.ForeColor = Color.White
                    If f1.ASUTILPICK.Text >= 215 And f1.ASUTILPICK.Text <= 217 Then f1.ASUTILPICK.ForeColor = Color.PaleGreen Else f1.ASUTILPICK.ForeColor = Color.White
                    If f1.ASFREQPICK.Text >= 57 And f1.ASFREQPICK.Text <= 59 Then f1.ASFREQPICK.ForeColor = Color.PaleGreen Else f1.ASFREQPICK.ForeColor = Color.White
                    If f1.ASGENDROP.Text >= 179 And f1.ASGENDROP.Text <= 181 Then f1.ASGENDROP.ForeColor = Color.PaleGreen Else f1.ASGENDROP.ForeColor = Color.White
                    If f1.ASUTILDROP.Text >= 203 And f1.ASUTILDROP.Text <= 205 Then f1.ASUTILDROP.ForeColor = Color.PaleGreen Else f1.ASUTILDROP.ForeColor = Color.White
                    If f1.ASFREQDROP.Text >= 54 And f1.ASFREQDROP.Text <= 56 Then f1.ASFREQDROP.ForeColor = Color.PaleGreen Else f1.ASFREQDROP.ForeColor = Color.White
                Else
                    Call whitelabels()
                End If

            Case 480

                If f1.ASMCPORT1.Text = 0 And f1.ASMCPORT2.Text = 0 And f1.ASMCPORT3.Text = 1 Then
                    ' The 480 tables keep the same frequency windows as the lower voltages; only
                    ' the voltage windows change.
                    If f1.ASGENPICK.Text >= 431 And f1.ASGENPICK.Text <= 433 Then f1.ASGENPICK.ForeColor = Color.PaleGreen Else f1.ASGENPICK.ForeColor = Color.White
                    If f1.ASUTILPICK.Text >= 431 And f1.ASUTILPICK.Text <= 433 Then f1.ASUTILPICK.ForeColor = Color.PaleGreen Else f1.ASUTILPICK.ForeColor = Color.White
                    If f1.ASFREQPICK.Text >= 47 And f1.ASFREQPICK.Text <= 49 Then f1.ASFREQPICK.ForeColor = Color.PaleGreen Else f1.ASFREQPICK.ForeColor = Color.White
                    If f1.ASGENDROP.Text >= 359 And f1.ASGENDROP.Text <= 361 Then f1.ASGENDROP.ForeColor = Color.PaleGreen Else f1.ASGENDROP.ForeColor = Color.White
                    If f1.ASUTILDROP.Text >= 334 And f1.ASUTILDROP.Text <= 336 Then f1.ASUTILDROP.ForeColor = Color.PaleGreen Else f1.ASUTILDROP.ForeColor = Color.White
                    If f1.ASFREQDROP.Text >= 44 And f1.ASFREQDROP.Text <= 46 Then f1.ASFREQDROP.ForeColor = Color.PaleGreen Else f1.ASFREQDROP.ForeColor = Color.White
                ElseIf f1.ASMCPORT1.Text = 255 And f1.ASMCPORT2.Text = 255 And f1.ASMCPORT3.Text = 254 Then
                    If f1.ASGENPICK.Text >= 413 And f1.ASGENPICK.Text <= 415 Then f1.ASGENPICK.ForeColor = Color.PaleGreen Else f1.ASGENPICK.ForeColor = Color.White
                    If f1.ASUTILPICK.Text >= 436 And f1.ASUTILPICK.Text <= 438 Then f1.ASUTILPICK.ForeColor = Color.PaleGreen Else f1.ASUTILPICK.ForeColor = Color.White
                    If f1.ASFREQPICK.Text >= 57 And f1.ASFREQPICK.Text <= 59 Then f1.ASFREQPICK.ForeColor = Color.PaleGreen Else f1.ASFREQPICK.ForeColor = Color.White
                    If f1.ASGENDROP.Text >= 344 And f1.ASGENDROP.Text <= 346 Then f1.ASGENDROP.ForeColor = Color.PaleGreen Else f1.ASGENDROP.ForeColor = Color.White
                    If f1.ASUTILDROP.Text >= 413 And f1.ASUTILDROP.Text <= 415 Then f1.ASUTILDROP.ForeColor = Color.PaleGreen Else f1.ASUTILDROP.ForeColor = Color.White
                    If f1.ASFREQDROP.Text >= 54 And f1.ASFREQDROP.Text <= 56 Then f1.ASFREQDROP.ForeColor = Color.PaleGreen Else f1.ASFREQDROP.ForeColor = Color.White
                ElseIf f1.ASMCPORT1.Text = 5 And f1.ASMCPORT2.Text = 154 And f1.ASMCPORT3.Text = 161 Then
                    If f1.ASGENPICK.Text >= 431 And f1.ASGENPICK.Text <= 433 Then f1.ASGENPICK.ForeColor = Color.PaleGreen Else f1.ASGENPICK.ForeColor = Color.White
                    If f1.ASUTILPICK.Text >= 431 And f1.ASUTILPICK.Text <= 433 Then f1.ASUTILPICK.ForeColor = Color.PaleGreen Else f1.ASUTILPICK.ForeColor = Color.White
                    If f1.ASFREQPICK.Text >= 57 And f1.ASFREQPICK.Text <= 59 Then f1.ASFREQPICK.ForeColor = Color.PaleGreen Else f1.ASFREQPICK.ForeColor = Color.White
                    If f1.ASGENDROP.Text >= 359 And f1.ASGENDROP.Text <= 361 Then f1.ASGENDROP.ForeColor = Color.PaleGreen Else f1.ASGENDROP.ForeColor = Color.White
                    If f1.ASUTILDROP.Text >= 407 And f1.ASUTILDROP.Text <= 409 Then f1.ASUTILDROP.ForeColor = Color.PaleGreen Else f1.ASUTILDROP.ForeColor = Color.White
                    If f1.ASFREQDROP.Text >= 54 And f1.ASFREQDROP.Text <= 56 Then f1.ASFREQDROP.ForeColor = Color.PaleGreen Else f1.ASFREQDROP.ForeColor = Color.White
                Else
                    Call whitelabels()
                End If

            Case Else
                Call whitelabels()
        End Select

    End Sub

    ''' <summary>
    ''' Reset path for TestValues: it clears any pale green left from an earlier poll when the
    ''' current one matches no voltage band or no triplet.
    ''' </summary>
    Sub whitelabels()
        f1.ASGENPICK.ForeColor = Color.White
        f1.ASUTILPICK.ForeColor = Color.White
        f1.ASFREQPICK.ForeColor = Color.White
        f1.ASGENDROP.ForeColor = Color.White
        f1.ASUTILDROP.ForeColor = Color.White
        f1.ASFREQDROP.ForeColor = Color.White
    End Sub

End Module
