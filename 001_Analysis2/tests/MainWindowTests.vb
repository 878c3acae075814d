Imports System.Threading

''' <summary>
''' The main window against the board stand-in, through its handlers as the window joins them:
''' buttons clicked, list indexes set and keys raised on the running form.
''' </summary>
Public Class MainWindowTests

    Private Shared Sub Click(frm As Form, name As String)
        Ctl(Of Button)(frm, name).PerformClick()
    End Sub

    Private Shared Sub Pump(ms As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Thread.Sleep(5)
        End While
    End Sub

    ''' <summary>
    ''' Opens the window, connects board 0 at the loopback address and presets it, with MHz in
    ''' every unit box.
    ''' </summary>
    Private Shared Function Connected() As frmMain
        Dim frm As New frmMain
        frm.Show()
        Ctl(Of ComboBox)(frm, "CmbBox_Stimulus_Unit").SelectedIndex = 1
        Ctl(Of ComboBox)(frm, "CmbBox_Stimulus_Span_Unit").SelectedIndex = 1
        Ctl(Of ComboBox)(frm, "CmbBox_Mkr_Unit").SelectedIndex = 1
        Ctl(Of TextBox)(frm, "Text_Connection_IP_Address").Text = "127.0.0.1"
        Click(frm, "Btn_Connection_Connect")
        Click(frm, "Btn_Preset")
        Pump(150)
        Return frm
    End Function

    ''' <summary>Stops the display loop; it waits on this thread to show each frame.</summary>
    Private Shared Sub StopDisplay(frm As frmMain)
        Do While frm.thrDisp IsNot Nothing AndAlso frm.thrDisp.IsAlive
            brnDrawingLoop = False
            Application.DoEvents()
            frm.thrDisp.Join(20)
        Loop
    End Sub

    ''' <summary>Stops the display loop, closes the window and the board connections.</summary>
    Private Shared Sub Finish(frm As frmMain)
        StopDisplay(frm)
        frm.Close()
        CloseBoards()
    End Sub

    <Fact>
    Public Sub ConnectFillsTheWindowAndRunsTheDisplay()
        Dim frm As frmMain = Connected()
        Try
            Assert.Contains("Board #0 : BNA-SIM", frm.Text)
            Assert.Contains("heat", frm.Text)
            Assert.Equal("1.0", Ctl(Of TextBox)(frm, "Text_Stimulus_Start").Text)
            Assert.Equal("10.0", Ctl(Of TextBox)(frm, "Text_Stimulus_Stop").Text)
            Assert.Equal("201", Ctl(Of TextBox)(frm, "Text_Stimulus_Point").Text)
            Assert.Equal(" 10kHz", Ctl(Of ComboBox)(frm, "CmbBox_Rbw").Text)
            Assert.True(Ctl(Of RadioButton)(frm, "RdoBtn_Meas_S21").Checked)
            Assert.True(frm.thrDisp.IsAlive)
            ' The loop has read the traces of the sweep.
            Assert.Contains(Bna(0).Trc.Linmag.Data.Take(201), Function(v) v > 0)
            Assert.Equal("127.0.0.1", Ini.GetProfileString("SYSTEM", "IP", ""))

            ' A board that is not connected stops the display; going back shows board 0 again.
            Ctl(Of ComboBox)(frm, "CmbBox_Connection_Board_No").SelectedIndex = 1
            Assert.False(frm.thrDisp.IsAlive)
            Ctl(Of ComboBox)(frm, "CmbBox_Connection_Board_No").SelectedIndex = 0
            Assert.True(frm.thrDisp.IsAlive)
        Finally
            Finish(frm)
        End Try
    End Sub

    ''' <summary>
    ''' A refused open returns the Winsock code, which the window words as its error (the window
    ''' then shows it in a message box and keeps no board).
    ''' </summary>
    <Fact>
    Public Sub RefusedOpenGivesTheConnectError()
        Assert.Equal(10061, New ClsBNA().Open("127.0.0.1", 9))
        Assert.Equal("Unable to connect to server or no targets.", ErrorMsg(10061))
    End Sub

    <Fact>
    Public Sub PresetRestoresTheSweepAndClearsMarkers()
        Dim frm As frmMain = Connected()
        Try
            Enter(frm, "Text_Stimulus_Stop", "5")
            Click(frm, "Btn_Mkr1")
            Assert.Equal(5000000.0, Bna(0).Seg(0).dblFreq2)
            Click(frm, "Btn_Preset")
            Assert.Equal("10.0", Ctl(Of TextBox)(frm, "Text_Stimulus_Stop").Text)
            Assert.Equal(0, Current.MkrActiveNum)
            Assert.False(Ctl(Of CheckBox)(frm, "Chk_Mkr1").Checked)
        Finally
            Finish(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Hold stops, Single sweeps once (a part point beyond the sweep is clamped to the last one),
    ''' Cont sweeps again and restarts a display that the DLD window aborted.
    ''' </summary>
    <Fact>
    Public Sub TriggersHoldSingleAndCont()
        Dim frm As frmMain = Connected()
        Try
            Click(frm, "Btn_Trigger_Hold_Abort")
            Assert.Equal(0, Bna(0).Sweep.OnOff)
            Ctl(Of CheckBox)(frm, "Chk_Part").Checked = True
            Enter(frm, "Text_Trigger_1", "201")
            Assert.Equal("200", Ctl(Of TextBox)(frm, "Text_Trigger_1").Text)
            ' A 300 ms sweep: the button is marked until the display has shown it.
            Enter(frm, "Text_Sweep_Time", "300")
            Click(frm, "Btn_Trigger_Single")
            Dim btn As Button = Ctl(Of Button)(frm, "Btn_Trigger_Single")
            Assert.Equal(Color.HotPink, btn.BackColor)
            Pump(700)
            Assert.Equal(SystemColors.ControlLight, btn.BackColor)
            Assert.Equal(0, Bna(0).Sweep.OnOff)

            frm.thrDisp.Abort()
            frm.thrDisp.Join()
            Click(frm, "Btn_Trigger_Cont")
            Assert.Equal(1, Bna(0).Sweep.OnOff)
            Assert.True(frm.thrDisp.IsAlive)
        Finally
            Finish(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Each channel keeps its own sweep: 101 points typed on CH2 leave CH1 at 201 points.
    ''' </summary>
    <Fact>
    Public Sub ChannelsKeepTheirOwnSweep()
        Dim frm As frmMain = Connected()
        Try
            Ctl(Of ComboBox)(frm, "CmbBox_Ch").SelectedIndex = 1
            Assert.Equal(2, Bna(0).Ch)
            Enter(frm, "Text_Stimulus_Point", "101")
            Assert.Equal(101, Bna(0).SegPoints)
            Ctl(Of ComboBox)(frm, "CmbBox_Ch").SelectedIndex = 0
            Assert.Equal(1, Bna(0).Ch)
            Assert.Equal("201", Ctl(Of TextBox)(frm, "Text_Stimulus_Point").Text)
            Assert.Equal(201, Bna(0).SegPoints)
        Finally
            Ctl(Of ComboBox)(frm, "CmbBox_Ch").SelectedIndex = 0
            Finish(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Center in kHz and span in ppm go to the board in Hz; settling is typed in ms; RBW, sweep
    ''' time (ms) and aperture reach the board.
    ''' </summary>
    <Fact>
    Public Sub StimulusBoxesWithUnits()
        Dim frm As frmMain = Connected()
        Try
            Ctl(Of ComboBox)(frm, "CmbBox_Stimulus_Unit").SelectedIndex = 2
            Ctl(Of ComboBox)(frm, "CmbBox_Stimulus_Span_Unit").SelectedIndex = 3
            Enter(frm, "Text_Stimulus_Center", "4433.6")
            Enter(frm, "Text_Stimulus_Span", "1000")
            Assert.Equal(4433600.0, Bna(0).Seg(0).dblFreq1, 3)
            Assert.Equal(4433.6, Bna(0).Seg(0).dblFreq2, 3)
            Assert.Equal("4431.3832", Ctl(Of TextBox)(frm, "Text_Stimulus_Start").Text)

            Enter(frm, "Text_Stimulus_Settling", "1")
            Assert.Equal(0.001F, Bna(0).Seg(0).sngStlTime, 6)
            ' 201 points of 1 ms settling, 1/RBW and 20 us each.
            Assert.Equal("225.12", Ctl(Of TextBox)(frm, "Text_Sweep_Time").Text)

            Ctl(Of ComboBox)(frm, "CmbBox_Rbw").SelectedIndex = 8
            Assert.Equal(1000.0F, Bna(0).Seg(0).sngRbw)
            Enter(frm, "Text_Sweep_Time", "500")
            Assert.Equal(0.5, Bna(0).Sweep.Time, 6)
            Enter(frm, "Text_Stimulus_Aperture", "5")
            Assert.Equal(5, Bna(0).Trc.Aperture)
            ' The sweep's aperture is the same value, kept to 1..50; the sweep mode stays.
            Bna(0).Sweep.Aperture = 60
            Assert.Equal(50, Bna(0).Sweep.Aperture)
            Assert.Equal(1, Bna(0).Sweep.OnOff)
        Finally
            Finish(frm)
        End Try
    End Sub

    <Fact>
    Public Sub TraceButtonsScaleAndAuto()
        Dim frm As frmMain = Connected()
        Try
            Ctl(Of CheckBox)(frm, "Chk_Trc_Linmag").Checked = False
            Click(frm, "Btn_Trc_Linmag")
            Assert.Equal(1, Ctl(Of ComboBox)(frm, "CmbBox_Trc1").SelectedIndex)
            Assert.True(Ctl(Of CheckBox)(frm, "Chk_Trc_Linmag").Checked)
            ' Turned on, the trace is scaled to its data, which stays below 1.
            Assert.InRange(Bna(0).Trc.Linmag.Pdiv, 0.001F, 0.5F)

            Click(frm, "Btn_Trc_Logmag")
            Enter(frm, "Text_Scale1_Ref", "-20")
            Assert.Equal(-20.0F, Bna(0).Trc.Logmag.Ref)
            Click(frm, "Btn_Scale1_Auto")
            Assert.NotEqual(10.0F, Bna(0).Trc.Logmag.Pdiv)

            ' A reference shown scaled (250 u) moves under the wheel by 0.1 of the unit shown.
            Bna(0).Trc.Logmag.SetScale(0.00025F, 10, 100)
            frm.Disp_ScaleParam()
            Raise(Ctl(Of TextBox)(frm, "Text_Scale1_Ref"), "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
            Assert.InRange(Bna(0).Trc.Logmag.Ref, 0.00025005F, 0.00025015F)
        Finally
            Finish(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Port, Z0 and conversion reach the board, and the admittance the window derives for Z: REFL
    ''' uses the Z0 set, so it is the inverse of the impedance the board converts.
    ''' </summary>
    <Fact>
    Public Sub MeasPortZ0AndConversion()
        Dim frm As frmMain = Connected()
        Try
            Click(frm, "Btn_Trigger_Hold_Abort")
            Ctl(Of RadioButton)(frm, "RdoBtn_Meas_S11").PerformClick()
            Assert.Equal(256, Bna(0).SensFunc)
            Enter(frm, "Text_Z0", "75")
            Assert.Equal(75.0F, Bna(0).Z0)
            Ctl(Of ComboBox)(frm, "CmbBox_Conv").SelectedIndex = 3
            Assert.Equal(3, Bna(0).ZConversion)

            Click(frm, "Btn_Trigger_Single")
            Pump(300)
            StopDisplay(frm)
            ' The last point is converted too.
            For Each i As Integer In {100, 200}
                Dim r As Double = Bna(0).Trc.UdtReal.Data(i), x As Double = Bna(0).Trc.UdtImag.Data(i)
                Assert.Equal(r / (r * r + x * x), Bna(0).Trc.CnvG.Data(i), 1.0E-07)
                Assert.Equal(-x / (r * r + x * x), Bna(0).Trc.CnvB.Data(i), 1.0E-07)
            Next
        Finally
            Finish(frm)
        End Try
    End Sub

    ''' <summary>
    ''' A click on the inset makes the polar chart the main one, where a left click places no
    ''' marker; another click on the inset swaps back.
    ''' </summary>
    <Fact>
    Public Sub PolarInsetSwapsTheCharts()
        Dim frm As frmMain = Connected()
        Try
            Ctl(Of RadioButton)(frm, "RdoBtn_Polar").Checked = True
            Dim inset As Control = Ctl(Of Control)(frm, "PictBox_Polar")
            Raise(inset, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Assert.True(frm.dsp2.IsMainScreen)
            Assert.False(frm.dsp1.IsMainScreen)
            Click(frm, "Btn_Mkr1")
            Dim posi As Double = Current.Mkr(1).Posi
            Raise(Ctl(Of Control)(frm, "PictBox_Rectangular"), "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 600, 100, 0))
            Assert.Equal(posi, Current.Mkr(1).Posi)
            Pump(100)
            Raise(inset, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Assert.True(frm.dsp1.IsMainScreen)
        Finally
            Finish(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Over 20 kHz around the crystal, Max finds the series resonance, Min the parallel one,
    ''' 0 deg the zero phase; steps, the typed frequency, the menu and To center act on Mk1.
    ''' </summary>
    <Fact>
    Public Sub MarkersFindTheResonance()
        Dim frm As frmMain = Connected()
        Try
            Enter(frm, "Text_Stimulus_Span", "0.02")
            Enter(frm, "Text_Stimulus_Center", "4.4336")
            Pump(200)
            Click(frm, "Btn_Mkr1")
            Click(frm, "Btn_Marker_Max")
            Dim mkr As TextBox = Ctl(Of TextBox)(frm, "Text_MkrFreq")
            Assert.InRange(CDbl(mkr.Text), 4.4335, 4.4337)
            Click(frm, "Btn_Marker_Min")
            Assert.InRange(CDbl(mkr.Text), 4.44, 4.445)
            Click(frm, "Btn_Marker_Zero_Deg")
            Assert.InRange(CDbl(mkr.Text), 4.4335, 4.4337)
            ' With the segment box emptied 0 deg searches nothing.
            Ctl(Of TextBox)(frm, "Text_Stimulus_No").Text = ""
            Click(frm, "Btn_Marker_Zero_Deg")
            Ctl(Of TextBox)(frm, "Text_Stimulus_No").Text = "0"

            Dim posi As Double = Current.Mkr(1).Posi
            Click(frm, "BtnMkrPosiH")
            Assert.Equal(Math.Min(posi + 1, 200), Current.Mkr(1).Posi)
            Click(frm, "BtnMkrPosiStepL")
            Assert.Equal(Math.Max(posi - 19, 0), Current.Mkr(1).Posi)

            Enter(frm, "Text_MkrFreq", "4.433")
            Assert.Equal(4433000.0, Current.Mkr(1).Freq)
            Assert.Equal("4.433", mkr.Text)
            frm.MaxToolStripMenuItem.PerformClick()
            Assert.InRange(CDbl(mkr.Text), 4.4335, 4.4337)
            Enter(frm, "Text_MkrFreq", "4.433")
            frm.ImagToolStripMenuItem.PerformClick()
            Assert.InRange(CDbl(mkr.Text), 4.4335, 4.4337)

            ' To center moves the center to the marker and keeps the 20 kHz span.
            Click(frm, "Btn_Marker_to_Center")
            Assert.Equal(CDbl(mkr.Text), CDbl(Ctl(Of TextBox)(frm, "Text_Stimulus_Center").Text), 6)
            Assert.Equal(20000.0, Bna(0).Seg(0).dblFreq2, 3)

            ' Over a 10 Hz span, 0.05 Hz a point, a frequency still finds its point.
            Enter(frm, "Text_Stimulus_Span", "0.00001")
            Assert.InRange(Bna(0).Fetch(Bna(0).Trc.FreqTbl(150) + 0.01), 150.1, 150.3)
        Finally
            Finish(frm)
        End Try
    End Sub

    ''' <summary>
    ''' With the Trans method and Z: TRAN the display loop fits the equivalent circuit; its
    ''' resonance lies at the crystal's.
    ''' </summary>
    <Fact>
    Public Sub EquivalentCircuitOfTheCrystal()
        Dim frm As frmMain = Connected()
        Try
            Enter(frm, "Text_Stimulus_Span", "0.02")
            Enter(frm, "Text_Stimulus_Center", "4.4336")
            Enter(frm, "Text_Equivalent", "4.4236")
            Assert.Equal(4423600.0, Current.EquivalentFMHz, 3)
            Ctl(Of ComboBox)(frm, "CmbBox_Cal").SelectedIndex = 1
            Ctl(Of ComboBox)(frm, "CmbBox_Conv").SelectedIndex = 1
            Ctl(Of CheckBox)(frm, "Chk_Equivalent").Checked = True
            Pump(400)
            Assert.InRange(Bna(0).Fetch.EquData.dblFr, 4433400.0, 4433800.0)
            Assert.InRange(Bna(0).Fetch.EquData.sngR1, 20.0F, 60.0F)
        Finally
            Ctl(Of ComboBox)(frm, "CmbBox_Conv").SelectedIndex = 0
            Ctl(Of ComboBox)(frm, "CmbBox_Cal").SelectedIndex = 0
            Finish(frm)
        End Try
    End Sub

    ''' <summary>
    ''' Trans method: Open, Short, Load, Done, CAL on, Clear; Collectively repeats a step on the
    ''' other channels checked.
    ''' </summary>
    <Fact>
    Public Sub CalibrationPanel()
        Dim frm As frmMain = Connected()
        Try
            Ctl(Of ComboBox)(frm, "CmbBox_Cal").SelectedIndex = 1
            Assert.Equal(1, Bna(0).Cal.Method)
            Assert.Equal("Open", Ctl(Of Button)(frm, "Btn_Cal_Open").Text)
            Click(frm, "Btn_Cal_Open")
            Click(frm, "Btn_Cal_Short")
            Click(frm, "Btn_Cal_Load")
            Assert.Equal(7, Bna(0).Cal.Acqure)
            Click(frm, "Btn_Cal_Done")
            Assert.Equal("Cor", Ctl(Of TextBox)(frm, "Text_CurrectCalStatus").Text)
            Raise(Ctl(Of CheckBox)(frm, "Chk_Cal"), "OnClick", EventArgs.Empty)
            Assert.Equal(0, Bna(0).Cal.Status())
            Raise(Ctl(Of CheckBox)(frm, "Chk_Cal"), "OnClick", EventArgs.Empty)
            Assert.Equal("Cor", Ctl(Of TextBox)(frm, "Text_CurrectCalStatus").Text)
            Click(frm, "Btn_Cal_Clear")
            Assert.Equal(0, Bna(0).Cal.Status())
            Assert.False(Ctl(Of CheckBox)(frm, "Chk_Cal").Checked)

            Ctl(Of CheckBox)(frm, "Chk_CalCollectively").Checked = True
            Ctl(Of CheckBox)(frm, "Chk_CalCH2").Checked = True
            Ctl(Of ComboBox)(frm, "CmbBox_Cal").SelectedIndex = 0
            Click(frm, "Btn_Cal_Open")
            Assert.Equal(1, Bna(0).Ch)
            Ctl(Of ComboBox)(frm, "CmbBox_Ch").SelectedIndex = 1
            Assert.Equal(0, Bna(0).Cal.Method)
            Assert.Equal(1, Bna(0).Cal.Acqure And 1)
        Finally
            Ctl(Of ComboBox)(frm, "CmbBox_Ch").SelectedIndex = 0
            Finish(frm)
        End Try
    End Sub
End Class
