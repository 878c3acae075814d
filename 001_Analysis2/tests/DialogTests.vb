Imports System.IO

''' <summary>
''' The dialogs and the settings sheet against the board stand-in, opened from the running main
''' window (the default instance the dialogs call back) and driven through their controls.
''' </summary>
Public Class DialogTests

    ''' <summary>Raises Click as the mouse does; a check box or radio button also changes state.</summary>
    Private Shared Sub Hit(frm As Form, name As String)
        Raise(Ctl(Of Control)(frm, name), "OnClick", EventArgs.Empty)
    End Sub

    Private Shared Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' Runs the action and answers the first window it opens (a message or a file dialog, whose
    ''' .csv name is replaced by the given one) with its accept button; returns that window's title.
    ''' </summary>
    Private Shared Function Answer(action As Action, Optional fileName As String = Nothing) As String
        Dim before As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
        Dim title As String = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) Not before.Contains(o))
                                   If f Is Nothing Then Exit Sub
                                   timer.Stop()
                                   title = f.Text
                                   For Each c As Control In AllControls(f)
                                       If fileName IsNot Nothing AndAlso c.Text.EndsWith(".csv") Then c.Text = fileName
                                   Next
                                   If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.Close()
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
        End Try
        Return title
    End Function

    Private Shared Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each c As Control In parent.Controls
            Yield c
            For Each d As Control In AllControls(c)
                Yield d
            Next
        Next
    End Function

    ''' <summary>Shows the main window, connects board 0 (reporting the given product) and presets it.</summary>
    Private Shared Function Main(Optional product As String = Nothing) As frmMain
        Environment.SetEnvironmentVariable("BIS_PRODUCT", product)
        Dim frm As frmMain = Global.Analysis2.My.MyProject.Forms.frmMain
        frm.Show()
        Ctl(Of TextBox)(frm, "Text_Connection_IP_Address").Text = "127.0.0.1"
        Hit(frm, "Btn_Connection_Connect")
        Hit(frm, "Btn_Preset")
        Ctl(Of ComboBox)(frm, "CmbBox_Stimulus_Unit").SelectedIndex = 1
        Ctl(Of ComboBox)(frm, "CmbBox_Stimulus_Span_Unit").SelectedIndex = 1
        Return frm
    End Function

    Private Shared Sub Finish()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            f.Close()
        Next
        CloseBoards()
        Environment.SetEnvironmentVariable("BIS_PRODUCT", Nothing)
    End Sub

    ''' <summary>
    ''' CAL button: 1 Port calibration step by step, CAL on shows on both windows, Clear ends it.
    ''' </summary>
    <Fact>
    Public Sub CalDialogCalibratesOnePort()
        Dim frm As frmMain = Main()
        Try
            Hit(frm, "Btn_Calibration")
            Dim dlg As frmCalibrations = Opened(Of frmCalibrations)()
            Ctl(Of ComboBox)(dlg, "CmbBox_Cal").SelectedIndex = 2
            Assert.Equal(2, Bna(0).Cal.Method)
            For Each b As String In {"Btn_Cal_Open", "Btn_Cal_Short", "Btn_Cal_Load", "Btn_Cal_Done"}
                Hit(dlg, b)
                Assert.Equal(Color.HotPink, Ctl(Of Button)(dlg, b).BackColor)
            Next
            Assert.True(Ctl(Of CheckBox)(dlg, "Chk_Cal").Checked)
            Assert.Equal("Cor", Ctl(Of TextBox)(frm, "Text_CurrectCalStatus").Text)
            Hit(dlg, "Chk_Cal")
            Assert.Equal(0, Bna(0).Cal.Status())
            Hit(dlg, "Chk_Cal")
            Assert.Equal(1, Bna(0).Cal.Status())
            Hit(dlg, "Btn_Cal_Clear")
            Assert.Equal(0, Bna(0).Cal.Status())
            Assert.Equal(SystemColors.ControlLight, Ctl(Of Button)(dlg, "Btn_Cal_Open").BackColor)
        Finally
            Finish()
        End Try
    End Sub

    ''' <summary>
    ''' Collectively (the confirmation box left aside): Norm also normalizes the ticked CH2, whose
    ''' correction can then be switched on; CH3 was not ticked and cannot; CH1 stays active.
    ''' </summary>
    <Fact>
    Public Sub CollectiveNormReachesTickedChannels()
        Dim frm As frmMain = Main()
        Try
            Hit(frm, "Btn_Calibration")
            Dim dlg As frmCalibrations = Opened(Of frmCalibrations)()
            Ctl(Of CheckBox)(dlg, "Chk_CalCollectively").Checked = True
            Ctl(Of CheckBox)(dlg, "Chk_CalCH2").Checked = True
            Hit(dlg, "Btn_Cal_Open")
            Assert.Equal(1, Bna(0).Ch)
            For Each ch As Integer In {2, 3}
                Bna(0).Ch = ch
                Bna(0).Cal.OnOff = 1
                Assert.Equal(If(ch = 2, 1, 0), Bna(0).Cal.Status())
            Next
        Finally
            Finish()
        End Try
    End Sub

    ''' <summary>
    ''' CAL Kits: an entry reaches the board's kit and shows in the box's format; text that is no
    ''' number ("1-2" passes the key filter) changes nothing.
    ''' </summary>
    <Fact>
    Public Sub CalKitEditorTakesNumbers()
        Dim frm As frmMain = Main()
        Try
            Hit(frm, "Btn_Calibration")
            Dim dlg As frmCalibrations = Opened(Of frmCalibrations)()
            Hit(dlg, "Chk_CalKit")
            Assert.True(Ctl(Of GroupBox)(dlg, "GrpBox_Trans").Visible)
            Enter(dlg, "Text_OpCp", "12.5")
            Enter(dlg, "Text_ShRs", "1-2")
            Bna(0).Cal.GetCKit1()
            Assert.Equal(12.5, Bna(0).Cal.CkitUser1.OpenParam.dblCp * 1.0E+15, 6)
            Assert.Equal(0.0, Bna(0).Cal.CkitUser1.ShortParam.dblRs)
            Assert.Equal("12.5", Ctl(Of TextBox)(dlg, "Text_OpCp").Text)
        Finally
            Finish()
        End Try
    End Sub

    ''' <summary>
    ''' R3760: kit type (User Define locks the connector), connector, user kit value; port
    ''' extension in the electrical correction dialog.
    ''' </summary>
    <Fact>
    Public Sub R3760KitTypeConnectorUserKitAndPortExtension()
        Dim frm As frmMain = Main("R3760")
        Try
            Hit(frm, "Btn_Calibration")
            Dim dlg As frmCalibrations = Opened(Of frmCalibrations)()
            Hit(dlg, "Chk_CalKit")
            Assert.True(Ctl(Of GroupBox)(dlg, "GrpBox_F1P").Visible)
            Ctl(Of ComboBox)(dlg, "CmbBox_CalKitType").SelectedIndex = 1
            Assert.Equal(1, Bna(0).Cal.CalKitType)
            Assert.False(Ctl(Of RadioButton)(dlg, "RdoBtn_Male").Enabled)
            Ctl(Of ComboBox)(dlg, "CmbBox_CalKitType").SelectedIndex = 2
            Hit(dlg, "RdoBtn_Male")
            Assert.Equal(1, Bna(0).Cal.CalKitConn)
            Assert.Equal("1", Ini.GetProfileString("CALIBRATION", "CONNECTOR", ""))
            Enter(dlg, "Text_OpC0", "49")
            Bna(0).Cal.GetCKit1()
            Assert.Equal(49.0, Bna(0).Cal.CkitUser2.dblCap_C0 * 1.0E+15, 6)
            Assert.Equal("49.00000", Ctl(Of TextBox)(dlg, "Text_OpC0").Text)

            frm.ElectricalLengthCorrectionToolStripMenuItem.PerformClick()
            Dim el As frmElecLength = Opened(Of frmElecLength)()
            Assert.True(Ctl(Of CheckBox)(el, "Chk_PortExt").Visible)
            Hit(el, "Chk_PortExt")
            Enter(el, "Text_PortExt", "25")
            Assert.Equal(1, Bna(0).PortExt.OnOff)
            Assert.Equal(25.0, Bna(0).PortExt.Time_P1 * 1.0E+12, 6)
        Finally
            Finish()
        End Try
    End Sub

    ''' <summary>
    ''' Electrical delay entered as a distance, shown as a time, the velocity factor changed with the
    ''' time kept; the Time choice comes back from the INI file when the dialog opens again.
    ''' </summary>
    <Fact>
    Public Sub ElectricalDelayDistanceTimeAndVelocity()
        Dim frm As frmMain = Main()
        Try
            Ini.WriteProfileString("EXECLENGTH", "DISTANCE", True)
            frm.ElectricalLengthCorrectionToolStripMenuItem.PerformClick()
            Dim el As frmElecLength = Opened(Of frmElecLength)()
            Assert.False(Ctl(Of CheckBox)(el, "Chk_PortExt").Visible)
            Enter(el, "Text_VFactor", "100")
            Hit(el, "Chk_ElecLength")
            Enter(el, "Text_ElecDist", "150")
            Assert.Equal(1, Bna(0).ElecLen.OnOff)
            Hit(el, "Radio_Time")
            Assert.Equal("500.35", Ctl(Of TextBox)(el, "Text_ElecLength").Text)
            Enter(el, "Text_VFactor", "50")
            Assert.Equal(0.075, Bna(0).ElecLen.Dist, 6)
            el.Close()
            Assert.Equal("False", Ini.GetProfileString("EXECLENGTH", "DISTANCE", ""))
            frm.ElectricalLengthCorrectionToolStripMenuItem.PerformClick()
            Assert.True(Ctl(Of RadioButton)(Opened(Of frmElecLength)(), "Radio_Time").Checked)
        Finally
            Finish()
        End Try
    End Sub

    <Fact>
    Public Sub AdapterPresetAndBitSendThePioValue()
        Dim frm As frmMain = Main()
        Try
            frm.PIOAdapterToolStripMenuItem.PerformClick()
            Dim dlg As frmAdapter = Opened(Of frmAdapter)()
            Hit(dlg, "PictureBox5")
            Assert.Equal(3, Bna(0).PIO)
            Hit(dlg, "Chk_Bit7")
            Assert.Equal(131, Bna(0).PIO)
        Finally
            Finish()
        End Try
    End Sub

    ''' <summary>
    ''' Around the crystal, a 20 dB threshold finds the series resonance as maximum and the parallel
    ''' one as minimum; a threshold that is no number ("-") is not taken.
    ''' </summary>
    <Fact>
    Public Sub RippleSearchFindsTheResonances()
        Dim frm As frmMain = Main()
        Try
            Enter(frm, "Text_Stimulus_Span", "0.02")
            Enter(frm, "Text_Stimulus_Center", "4.438")
            Hit(frm, "Btn_Ripple")
            Dim dlg As frmRipple = Opened(Of frmRipple)()
            Enter(dlg, "Text_Ripple_ThresHold", "20")
            Enter(dlg, "Text_Ripple_ThresHold", "-")
            Assert.Equal(20.0F, Current.Ripple.ThresHold)
            Hit(dlg, "Btn_Ripple_Search")
            Assert.Equal(1, Current.Ripple.MaxCt)
            Assert.InRange(Bna(0).Fetch.RplMax(0).Freq, 4433519.0, 4433719.0)
            Assert.InRange(Bna(0).Fetch.RplMin(0).Freq, 4442000.0, 4443000.0)
            Dim row As DataGridViewRow = Ctl(Of DataGridView)(dlg, "DataGridView_Ripple").Rows(0)
            Assert.Equal(Bna(0).Fetch.RplMax(0).Level.ToString("#0.000"), row.Cells(2).Value)
            Assert.StartsWith(Bna(0).Fetch.RplMin(0).Freq.ToString("### ### ##0.0"), CStr(row.Cells(3).Value))
        Finally
            Finish()
        End Try
    End Sub

    ''' <summary>
    ''' DLD at the crystal, Y: TRAN conversion and a normalized sweep (the calibration goes with the
    ''' settings to the DLD channel): 6 levels, Setting, Meas (CI near the crystal's 30 ohm, rising
    ''' with the drive level), grid and Auto scale.
    ''' </summary>
    <Fact>
    Public Sub DldMeasuresAndScales()
        Dim frm As frmMain = Main()
        Try
            Enter(frm, "Text_Stimulus_Span", "0.02")
            Enter(frm, "Text_Stimulus_Center", "4.433619")
            Ctl(Of ComboBox)(frm, "CmbBox_Conv").SelectedIndex = 2
            Bna(0).Cal.ExeNormalize()
            Bna(0).Cal.OnOff = 1
            ' A center box that is no number opens nothing and keeps the display running.
            Ctl(Of TextBox)(frm, "Text_Stimulus_Center").Text = ""
            Hit(frm, "Btn_DLD")
            Assert.Empty(Application.OpenForms.OfType(Of frmDld)())
            Assert.True(frm.thrDisp.IsAlive)
            frm.Get_stim()
            Hit(frm, "Btn_DLD")
            Dim dlg As frmDld = Opened(Of frmDld)()
            Assert.Equal("4.433619", Ctl(Of TextBox)(dlg, "Text_DLD_Cent").Text)
            Enter(dlg, "Text_DLD_Points", "6")
            ' An emptied segment box sets nothing up.
            Dim segNo As TextBox = Ctl(Of TextBox)(dlg, "Text_DLD_SegNo")
            Dim seg As String = segNo.Text
            segNo.Text = ""
            Hit(dlg, "Btn_DLD_Settling")
            Assert.True(Ctl(Of Button)(dlg, "Btn_DLD_Settling").Enabled)
            segNo.Text = seg
            Hit(dlg, "Btn_DLD_Settling")
            Hit(dlg, "Btn_DLD_Meas")
            Dim ci() As Single = Bna(0).Trc.Dld_CI.Data
            Assert.InRange(ci(0), 28.0F, 35.0F)
            Assert.True(ci(5) > ci(0))
            Assert.InRange(Bna(0).Trc.Dld_DF.Data(0), -30.0F, 30.0F)
            Dim grid As DataGridView = Ctl(Of DataGridView)(dlg, "DataGridView_DLD")
            Assert.Equal(ci(5).ToString("#0.000 ohm"), grid.Rows(5).Cells(2).Value)
            Assert.Equal("5.00 dBm", grid.Rows(5).Cells(1).Value)
            Hit(dlg, "Btn_DLD_Auto_CI")
            Dim tr = Bna(0).Trc.Dld_CI
            Assert.InRange(tr.Pdiv, 0.1F, 2.0F)
            Assert.InRange(tr.Ref, ci(0), ci(5))
            Assert.Equal(tr.Pdiv.ToString("#0.000"), Ctl(Of TextBox)(dlg, "Text_DLD_CI_Div").Text)
        Finally
            Finish()
        End Try
    End Sub

    ''' <summary>
    ''' Meas hands DldCalc the converted trace as F1/F2 pairs per level: from admittances made here
    ''' (R + jk(f - fr)) it gives CI = R and dF = fr - center for each level.
    ''' </summary>
    <Fact>
    Public Sub DldCalcGivesCiAndDeltaF()
        Dim b As New ClsBNA
        b.Open("127.0.0.1", 0)
        Try
            b.Dld.CentFreq = 10000000.0
            b.Dld.Spanfreq_ppm = 3
            b.Dld.Points = 2
            Dim r() As Double = {25, 40}, fr() As Double = {10000003.0, 9999998.0}
            For k As Integer = 0 To 1
                For j As Integer = 0 To 1
                    Dim x As Double = 1000 * (9999985.0 + 30 * j - fr(k))
                    b.Trc.UdtReal.Data(2 * k + j) = CSng(r(k) / (r(k) ^ 2 + x ^ 2))
                    b.Trc.UdtImag.Data(2 * k + j) = CSng(-x / (r(k) ^ 2 + x ^ 2))
                Next
            Next
            b.Dld.Meas(b.Dld.CentFreq)
            Assert.Equal(25.0F, b.Trc.Dld_CI.Data(0), 2)
            Assert.Equal(40.0F, b.Trc.Dld_CI.Data(1), 2)
            Assert.Equal(3.0F, b.Trc.Dld_DF.Data(0), 1)
            Assert.Equal(-2.0F, b.Trc.Dld_DF.Data(1), 1)
        Finally
            b.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Save settings then Load settings (after the preset the menu does): board and boxes return,
    ''' calibration from the .bin beside the sheet, R3760 kit and port extension (a variant name
    ''' of the model), the Time choice. The menu's save writes an image of the window beside the
    ''' sheet; a sheet that cannot be written or read is reported.
    ''' </summary>
    <Fact>
    Public Sub SaveThenLoadGivesTheSameSettings()
        Dim frm As frmMain = Main("R3760A")
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        Dim menuPath As String = IO.Path.ChangeExtension(path, ".menu.csv")
        Try
            Enter(frm, "Text_Stimulus_Span", "1")
            Enter(frm, "Text_Stimulus_Center", "4.4")
            Ctl(Of ComboBox)(frm, "CmbBox_Conv").SelectedIndex = 2
            With Bna(0)
                .Cal.Method = 2
                .Cal.ExeOpen() : .Cal.ExeShort() : .Cal.ExeLoad() : .Cal.ExeDone()
                .Cal.OnOff = 1
                .ElecLen.OnOff = 1
                .ElecLen.Time = 0.0000000002
                .PortExt.OnOff = 1
                .PortExt.Time_P1 = 0.00000000001
                .Cal.CalKitType = 1
                .Cal.CkitUser2.lo_res = 51
                .Cal.SetCKit1()
            End With
            Ini.WriteProfileString("EXECLENGTH", "DISTANCE", False)
            Bna(0).Sweep.OnOff = 0
            FileStore(path)
            Assert.True(File.Exists(IO.Path.ChangeExtension(path, ".bin")))

            Ini.WriteProfileString("EXECLENGTH", "DISTANCE", True)
            Bna(0).Sweep.OnOff = 0
            Bna(0).Preset()
            Bna(0).Cal.CalKitType = 0
            Bna(0).PortExt.OnOff = 0
            frm.Get_stim()
            FileLoad(path)
            frm.Get_stim()

            With Bna(0)
                Assert.Equal(1, .Seg(0).lngFtype)
                Assert.Equal(4400000.0, .Seg(0).dblFreq1, 3)
                Assert.Equal(1000000.0, .Seg(0).dblFreq2, 3)
                Assert.Equal(2, .ZConversion)
                Assert.Equal(2, .Cal.Method)
                Assert.Equal(1, .Cal.Status())
                Assert.Equal(1, .ElecLen.OnOff)
                Assert.Equal(200.0, .ElecLen.Time * 1.0E+12, 6)
                Assert.Equal(1, .PortExt.OnOff)
                Assert.Equal(10.0, .PortExt.Time_P1 * 1.0E+12, 6)
                Assert.Equal(1, .Cal.CalKitType)
                .Cal.GetCKit1()
                Assert.Equal(51.0, .Cal.CkitUser2.lo_res)
            End With
            Assert.Equal("False", Ini.GetProfileString("EXECLENGTH", "DISTANCE", ""))
            Assert.Equal("4.4", Ctl(Of TextBox)(frm, "Text_Stimulus_Center").Text)
            Assert.True(Ctl(Of CheckBox)(frm, "Chk_Cal").Checked)
            Assert.Equal("Y: TRAN", Ctl(Of ComboBox)(frm, "CmbBox_Conv").Text)

            Assert.StartsWith("Please select a file to save.", Answer(Sub() frm.SaveSettingsToolStripMenuItem.PerformClick(), menuPath))
            Assert.True(File.Exists(IO.Path.ChangeExtension(menuPath, ".jpg")))
            Assert.Equal("FILE WRITE ERROR", Answer(Sub() FileStore(IO.Path.Combine(path, "x.csv"))))
            File.WriteAllLines(path, File.ReadAllLines(path).Where(Function(l) Not l.StartsWith("Number of Trace points")))
            Assert.Equal("FILE READ ERROR", Answer(Sub() FileLoad(path)))
        Finally
            Finish()
            For Each f As String In {path, menuPath}
                For Each ext As String In {".csv", ".bin", ".jpg"}
                    File.Delete(IO.Path.ChangeExtension(f, ext))
                Next
            Next
        End Try
    End Sub
End Class
