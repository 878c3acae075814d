' Drives calibration for Bna(BdId).Cal from one window: it picks the method, runs the
' Open/Short/Load/Done steps, clears calibration, switches it on or off, and edits cal-kit
' parameters. Every action calls a Cal method and then get_stim, which reads status, method,
' acquire flags and kit values back and repaints all controls. A 2-second timer also calls
' get_stim. With collective mode on, each action is repeated for every checked channel box,
' changing Ch for the step and restoring it afterwards. Kit edits pass through KeyChk (keystroke
' filter) and Key_input (Enter and parse), then are scaled, stored and sent with SetCKit1. Method,
' kit type and connector are also written to the CALIBRATION section through Ini.
Imports System.Text.RegularExpressions

Public Class frmCalibrations
    ''' <summary>
    ''' Chooses the layout in frmCalibrations_Load. False gives the compact 622x235 window, and True
    ''' shows a kit group and loads kit values. Chk_CalKit_Click sets it and reloads the layout, and
    ''' because it is Public a caller can also set it before the form loads.
    ''' </summary>
    Public blnCalKit As Boolean = False
    ''' <summary>
    ''' The four per-channel check boxes in the order CH1 to CH4. Chk_CalCollectively_Click and
    ''' every collective loop walk this array.
    ''' </summary>
    Dim CalCh() As CheckBox
    ''' <summary>
    ''' Format for F1P kit values: at least one integer digit and exactly five decimals. For
    ''' example, 32 shows as "32.00000" and 0.000004 as "0.00000".
    ''' </summary>
    Const fmtCal As String = "#0.00000"

    ''' <summary>
    ''' CalCh is filled after InitializeComponent because the check boxes only exist once the
    ''' designer code has run. Filled earlier, the array would hold Nothing entries.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、デザイナによって必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        CalCh = {Chk_CalCH1, Chk_CalCH2, Chk_CalCH3, Chk_CalCH4}
    End Sub

    ''' <summary>
    ''' Fills both combo boxes, sizes the window for the chosen layout, refreshes every control
    ''' through get_stim and starts the timer. Chk_CalKit_Click calls this again to switch layouts,
    ''' so each step here must be safe to repeat.
    ''' </summary>
    Private Sub frmCalibrations_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim formSize As New Size(1500, 700)
        Lbl_CalProgress.Visible = False
        ' Items.Clear resets SelectedIndex to -1, and with the handlers attached that change could
        ' write -1 into Cal.Method, Cal.CalKitType and the ini file. The handlers are therefore
        ' detached until both lists are rebuilt.
        RemoveHandler CmbBox_Cal.SelectedIndexChanged, AddressOf CmbBox_Cal_SelectedIndexChanged
        RemoveHandler CmbBox_CalKitType.SelectedIndexChanged, AddressOf CmbBox_CalKitType_SelectedIndexChanged
        CmbBox_Cal.Items.Clear()
        ' The item order is the Cal.Method value: 0 Norm, 1 Trans, 2 1 Port. get_stim selects the
        ' item by that number.
        CmbBox_Cal.Items.AddRange({"Norm", "Trans", "1 Port"})
        Ini.GetProfileString("CALIBRATION", "METHOD", "0")
        CmbBox_CalKitType.Items.Clear()
        ' The item order is the Cal.CalKitType value. In get_stim, index 1 (User Define) disables
        ' the connector radio buttons.
        CmbBox_CalKitType.Items.AddRange({"Don't Care", "User Define", "3.5mm", "3.5mm(R&S)"})
        Ini.GetProfileString("CALIBRATION", "CALKITTYPE", "0")
        AddHandler CmbBox_Cal.SelectedIndexChanged, AddressOf CmbBox_Cal_SelectedIndexChanged
        AddHandler CmbBox_CalKitType.SelectedIndexChanged, AddressOf CmbBox_CalKitType_SelectedIndexChanged

        ' There are three layouts: no kit group, the F1P group for products whose name contains
        ' "R3760", or the Trans group moved onto the F1P group's position so that both layouts use
        ' the same spot.
        If blnCalKit = False Then
            formSize = New Size(622, 235)
            Me.Size = formSize
        Else
            If Bna(BdId).IdenInfo.BnaProduct.Contains("R3760") Then
                formSize = New Size(620, 670)
                GrpBox_F1P.Visible = True
                GrpBox_Trans.Visible = False
                Me.Size = formSize
                ' GetCKit1 runs before get_stim below, which fills the kit text boxes from Cal.
                Bna(BdId).Cal.GetCKit1()
            Else
                formSize = New Size(630, 400)
                GrpBox_F1P.Visible = False
                GrpBox_Trans.Visible = True
                Me.Size = formSize
                GrpBox_Trans.Top = GrpBox_F1P.Top
                GrpBox_Trans.Left = GrpBox_F1P.Left
                Bna(BdId).Cal.GetCKit1()
            End If
        End If
        ' The sizes above fit the 6x12 font the form was laid out in (AutoScaleDimensions). A
        ' larger system font has already scaled the controls, so the window is scaled alike.
        Me.Size = New Size(Me.Width * CurrentAutoScaleDimensions.Width \ 6, Me.Height * CurrentAutoScaleDimensions.Height \ 12)
        get_stim()
        ' get_stim runs every 2000 ms, so status changed elsewhere shows up here. The hover
        ' handlers pause the timer while the user edits, and hovering over the form itself resumes
        ' it.
        Timer1.Interval = 2000
        Timer1.Start()
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' In Norm mode (index 0) this button reads "Norm" and runs ExeNormalize. In Trans and 1 Port
    ''' it reads "Open" and runs ExeOpen. It is the only step button that acts in Norm mode.
    ''' </summary>
    Private Sub Btn_Cal_Open_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Open.Click

        Lbl_CalProgress.Visible = True
        ' Lets the progress label paint before the Exe call blocks the UI thread.
        Application.DoEvents()
        If CmbBox_Cal.SelectedIndex = 0 Then
            Bna(BdId).Cal.ExeNormalize()
        Else
            Bna(BdId).Cal.ExeOpen()
        End If
        ' The step has already run on the selected channel. Each checked box's text gives a
        ' channel number, e.g. "CH3" -> 3. The step runs after Ch is switched to it, for every
        ' channel but the selected one.
        If Chk_CalCollectively.Checked Then
            Dim After_Ch As Integer
            Dim Before_Ch As Integer = Bna(BdId).Ch
            For Each ChkBox As CheckBox In CalCh
                Dim Re As New Regex("[^0-9]")
                If ChkBox.Checked Then
                    ' If a box's text has no digit, the Regex leaves an empty string and
                    ' Integer.Parse throws FormatException.
                    After_Ch = Integer.Parse(Re.Replace(ChkBox.Text, ""))
                    If Before_Ch <> After_Ch Then
                        Bna(BdId).Ch = After_Ch
                        If CmbBox_Cal.SelectedIndex = 0 Then
                            Bna(BdId).Cal.ExeNormalize()
                        Else
                            Bna(BdId).Cal.ExeOpen()
                        End If
                    End If
                End If
            Next
            ' Ch goes back to its value from before the loop, so get_stim below shows the same
            ' state as before.
            If Bna(BdId).Ch <> Before_Ch Then Bna(BdId).Ch = Before_Ch
        End If

        ' The label was made visible at the start, so this hides it again once all steps are done.
        Lbl_CalProgress.Visible = Not Lbl_CalProgress.Visible
        get_stim()
    End Sub

    ''' <summary>
    ''' The Short step applies only to Trans and 1 Port. In Norm, get_stim hides this button and a
    ''' click is ignored. The collective loop repeats ExeShort exactly as Btn_Cal_Open_Click does
    ''' for its step.
    ''' </summary>
    Private Sub Btn_Cal_Short_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Short.Click

        If CmbBox_Cal.SelectedIndex = 0 Then Exit Sub
        Lbl_CalProgress.Visible = True
        Application.DoEvents()
        Bna(BdId).Cal.ExeShort()
        If Chk_CalCollectively.Checked Then
            Dim After_Ch As Integer
            Dim Before_Ch As Integer = Bna(BdId).Ch
            For Each ChkBox As CheckBox In CalCh
                Dim Re As New Regex("[^0-9]")
                If ChkBox.Checked Then
                    After_Ch = Integer.Parse(Re.Replace(ChkBox.Text, ""))
                    If Before_Ch <> After_Ch Then
                        Bna(BdId).Ch = After_Ch
                        Bna(BdId).Cal.ExeShort()
                    End If
                End If
            Next
            If Bna(BdId).Ch <> Before_Ch Then Bna(BdId).Ch = Before_Ch
        End If

        Lbl_CalProgress.Visible = Not Lbl_CalProgress.Visible
        get_stim()
    End Sub

    ''' <summary>
    ''' The Load step follows the same rules as Short: it is ignored in Norm and repeated for each
    ''' checked channel other than the selected one.
    ''' </summary>
    Private Sub Btn_Cal_Load_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Load.Click

        If CmbBox_Cal.SelectedIndex = 0 Then Exit Sub
        Lbl_CalProgress.Visible = True
        Application.DoEvents()
        Bna(BdId).Cal.ExeLoad()
        If Chk_CalCollectively.Checked Then
            Dim After_Ch As Integer
            Dim Before_Ch As Integer = Bna(BdId).Ch
            For Each ChkBox As CheckBox In CalCh
                Dim Re As New Regex("[^0-9]")
                If ChkBox.Checked Then
                    After_Ch = Integer.Parse(Re.Replace(ChkBox.Text, ""))
                    If Before_Ch <> After_Ch Then
                        Bna(BdId).Ch = After_Ch
                        Bna(BdId).Cal.ExeLoad()
                    End If
                End If
            Next
            If Bna(BdId).Ch <> Before_Ch Then Bna(BdId).Ch = Before_Ch
        End If

        Lbl_CalProgress.Visible = Not Lbl_CalProgress.Visible
        get_stim()
    End Sub

    ''' <summary>
    ''' Finishes calibration only when Acqure equals BIS_CAL_ACQ_ALL exactly, so every acquire flag
    ''' must be set. Any other combination makes the click a silent no-op. It shows no progress
    ''' label and also refreshes frmMain through its Get_stim.
    ''' </summary>
    Private Sub Btn_Cal_Done_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Done.Click
        If CmbBox_Cal.SelectedIndex = 0 Then Exit Sub
        If Bna(BdId).Cal.Acqure <> ClsBNA.mcrCalAcquire.BIS_CAL_ACQ_ALL Then Exit Sub
        Bna(BdId).Cal.ExeDone()
        If Chk_CalCollectively.Checked Then
            Dim After_Ch As Integer
            Dim Before_Ch As Integer = Bna(BdId).Ch
            For Each ChkBox As CheckBox In CalCh
                Dim Re As New Regex("[^0-9]")
                If ChkBox.Checked Then
                    After_Ch = Integer.Parse(Re.Replace(ChkBox.Text, ""))
                    If Before_Ch <> After_Ch Then
                        Bna(BdId).Ch = After_Ch
                        Bna(BdId).Cal.ExeDone()
                    End If
                End If
            Next
            If Bna(BdId).Ch <> Before_Ch Then Bna(BdId).Ch = Before_Ch
        End If

        get_stim()
        frmMain.Get_stim()
    End Sub

    ''' <summary>
    ''' Enables the channel boxes to match the collective check. When the check is turned on and the
    ''' user answers Yes, all four boxes are checked and, for every channel other than the current
    ''' one, calibration is deleted, the current channel's Method is applied and calibration is
    ''' deleted again. Ch is restored afterwards. A No answer leaves the boxes as they were, now
    ''' enabled.
    ''' </summary>
    Private Sub Chk_CalCollectively_Click(sender As Object, e As EventArgs) Handles Chk_CalCollectively.Click
        ' This is the only handler here that returns early when Bna has no entry for BdId.
        If Bna(BdId) Is Nothing Then Exit Sub
        For Each c As CheckBox In CalCh
            c.Enabled = Chk_CalCollectively.Checked
        Next
        If Chk_CalCollectively.Checked Then
            If MessageBox.Show("All channels are current calibration method will be." & vbCrLf & "And Clear calibration.", "Calibration", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                Dim After_Ch As Integer
                Dim Before_Ch As Integer = Bna(BdId).Ch
                ' Method is read once, from the channel current before the loop, so every other
                ' channel receives that same value.
                Dim Cal_Method As Integer = Bna(BdId).Cal.Method
                For Each ChkBox As CheckBox In CalCh
                    ChkBox.Checked = True
                    Dim Re As New Regex("[^0-9]")
                    If ChkBox.Checked Then
                        After_Ch = Integer.Parse(Re.Replace(ChkBox.Text, ""))
                        If Bna(BdId).Ch <> After_Ch Then
                            Bna(BdId).Ch = After_Ch
                            Bna(BdId).Cal.Delete()
                            Bna(BdId).Cal.Method = Cal_Method
                            Bna(BdId).Cal.Delete()
                        End If
                    End If
                Next
                If Bna(BdId).Ch <> Before_Ch Then Bna(BdId).Ch = Before_Ch
            End If
        End If
        get_stim()
    End Sub

    ''' <summary>
    ''' Stores the chosen method in Cal.Method and in the ini file, copies it to each checked
    ''' channel in collective mode, then refreshes both forms. get_stim assigns
    ''' CmbBox_Cal.SelectedIndex from Cal.Method, so that assignment can raise this handler as well,
    ''' and it then writes back the same value.
    ''' </summary>
    Private Sub CmbBox_Cal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbBox_Cal.SelectedIndexChanged
        Dim After_Id As Integer
        Dim Cal_Method As Integer

        ' A HotPink step button means that step's acquire flag is set, so the method is not
        ' changed mid-sequence. The combo keeps the user's pick until the next get_stim sets it
        ' back to Cal.Method.
        If Btn_Cal_Open.BackColor = Color.HotPink Or Btn_Cal_Short.BackColor = Color.HotPink Or
            Btn_Cal_Load.BackColor = Color.HotPink Or Btn_Cal_Done.BackColor = Color.HotPink Then
            Exit Sub
        End If
        Cal_Method = CmbBox_Cal.SelectedIndex
        Bna(BdId).Cal.Method = Cal_Method
        Ini.WriteProfileString("CALIBRATION", "METHOD", Cal_Method.ToString)

        If Chk_CalCollectively.Checked Then
            Dim Before_Id As Integer = Bna(BdId).Ch
            For Each ChkBox As CheckBox In CalCh
                Dim Re As New Regex("[^0-9]")
                If ChkBox.Checked Then
                    After_Id = Integer.Parse(Re.Replace(ChkBox.Text, ""))
                    If Bna(BdId).Ch <> After_Id Then
                        Bna(BdId).Ch = After_Id
                        Bna(BdId).Cal.Method = Cal_Method
                    End If
                End If
            Next
            If Bna(BdId).Ch <> Before_Id Then Bna(BdId).Ch = Before_Id
        End If
        get_stim()
        frmMain.Get_stim()
    End Sub

    ''' <summary>
    ''' Setting Chk_Cal.Checked in code does not raise Chk_Cal_Click, so Cal.OnOff is not written.
    ''' Calibration is then deleted on this channel and on each checked channel in collective mode,
    ''' and get_stim re-reads Status to set the box.
    ''' </summary>
    Private Sub Btn_Cal_Clear_Click(sender As Object, e As EventArgs) Handles Btn_Cal_Clear.Click
        Dim After_Id As Integer
        Chk_Cal.Checked = False
        Bna(BdId).Cal.Delete()

        If Chk_CalCollectively.Checked Then
            Dim Before_Id As Integer = Bna(BdId).Ch
            For Each ChkBox As CheckBox In CalCh
                Dim Re As New Regex("[^0-9]")
                If ChkBox.Checked Then
                    After_Id = Integer.Parse(Re.Replace(ChkBox.Text, ""))
                    If Bna(BdId).Ch <> After_Id Then
                        Bna(BdId).Ch = After_Id
                        Bna(BdId).Cal.Delete()
                    End If
                End If
            Next
            If Bna(BdId).Ch <> Before_Id Then Bna(BdId).Ch = Before_Id
        End If

        get_stim()
        frmMain.Get_stim()
    End Sub

    ''' <summary>
    ''' With blnFlg True, only the status string is copied to frmMain's Text_CurrectCalStatus and
    ''' this form is left untouched. With False, it does the full refresh of the parameterless
    ''' overload.
    ''' </summary>
    Public Sub get_stim(blnFlg As Boolean)
        If blnFlg Then
            Dim CalStatus As String = Nothing
            Bna(BdId).Cal.Status(CalStatus)
            frmMain.Text_CurrectCalStatus.Text = CalStatus
            Exit Sub
        End If
        get_stim()
    End Sub

    ''' <summary>
    ''' Repaints every control from Bna(BdId).Cal: the on/off check from Status, the method combo
    ''' and visible step buttons, a HotPink color for each acquired step, and the kit values for the
    ''' current layout while Chk_CalKit is checked. It is called after every action, by the timer
    ''' and by the overload.
    ''' </summary>
    Public Sub get_stim()
        Dim CalStatus As String = Nothing
        Dim i As Integer = Bna(BdId).Cal.Status(CalStatus)
        Dim Acquire As Integer = Bna(BdId).Cal.Acqure

        ' A Status result above zero counts as calibrated. For example, 0 leaves Chk_Cal unchecked
        ' and 1 checks it.
        Chk_Cal.Checked = 0 < i

        For Each c As CheckBox In {Chk_CalCH1, Chk_CalCH2, Chk_CalCH3, Chk_CalCH4}
            c.Enabled = Chk_CalCollectively.Checked
        Next

        ' Assigning SelectedIndex raises CmbBox_Cal_SelectedIndexChanged when the value differs. A
        ' Method outside 0 to 2 makes this assignment throw ArgumentOutOfRangeException.
        CmbBox_Cal.SelectedIndex = Bna(BdId).Cal.Method
        ' Norm shows only the first button, labelled "Norm". Trans and 1 Port show all four
        ' buttons, with the first labelled "Open".
        If CmbBox_Cal.SelectedIndex = 0 Then
            Btn_Cal_Open.Visible = True
            Btn_Cal_Short.Visible = Not Btn_Cal_Open.Visible
            Btn_Cal_Load.Visible = Not Btn_Cal_Open.Visible
            Btn_Cal_Done.Visible = Not Btn_Cal_Open.Visible
            Btn_Cal_Open.Text = "Norm"
        ElseIf CmbBox_Cal.SelectedIndex = 1 Or CmbBox_Cal.SelectedIndex = 2 Then
            Btn_Cal_Open.Visible = True
            Btn_Cal_Short.Visible = Btn_Cal_Open.Visible
            Btn_Cal_Load.Visible = Btn_Cal_Open.Visible
            Btn_Cal_Done.Visible = Btn_Cal_Open.Visible
            Btn_Cal_Open.Text = "Open"
        End If
        ' Each acquire bit colors one button. For example, with Acquire = BIS_CAL_ACQ1 Or
        ' BIS_CAL_ACQ3, Open and Load turn HotPink while Short and Done stay ControlLight.
        ' CmbBox_Cal_SelectedIndexChanged reads these colors as its lock.
        Btn_Cal_Open.BackColor = If((Acquire And ClsBNA.mcrCalAcquire.BIS_CAL_ACQ1) = ClsBNA.mcrCalAcquire.BIS_CAL_ACQ1, Color.HotPink, SystemColors.ControlLight)
        Btn_Cal_Short.BackColor = If((Acquire And ClsBNA.mcrCalAcquire.BIS_CAL_ACQ2) = ClsBNA.mcrCalAcquire.BIS_CAL_ACQ2, Color.HotPink, SystemColors.ControlLight)
        Btn_Cal_Load.BackColor = If((Acquire And ClsBNA.mcrCalAcquire.BIS_CAL_ACQ3) = ClsBNA.mcrCalAcquire.BIS_CAL_ACQ3, Color.HotPink, SystemColors.ControlLight)
        Btn_Cal_Done.BackColor = If((Acquire And ClsBNA.mcrCalAcquire.BIS_CAL_DONE) = ClsBNA.mcrCalAcquire.BIS_CAL_DONE, Color.HotPink, SystemColors.ControlLight)

        If Chk_CalKit.Checked Then
            ' The product test matches the one in frmCalibrations_Load, so the values fill the
            ' group that is shown.
            If Bna(BdId).IdenInfo.BnaProduct.Contains("R3760") Then
                ' Kit type index 1 (User Define) disables both connector buttons, and every other
                ' type enables them.
                If CmbBox_CalKitType.SelectedIndex = 1 Then
                    RdoBtn_Female.Enabled = False
                Else
                    RdoBtn_Female.Enabled = True
                End If
                RdoBtn_Male.Enabled = RdoBtn_Female.Enabled
                ' A CalKitConn of 0 checks Female and any other value checks Male, matching the 0
                ' and 1 written by the radio button handlers.
                If Bna(BdId).Cal.CalKitConn = 0 Then 'BNA_FEMALE
                    RdoBtn_Female.Checked = True
                Else
                    RdoBtn_Male.Checked = True
                End If
                ' Assigning a different index raises CmbBox_CalKitType_SelectedIndexChanged, which
                ' calls GetCKit1 and get_stim again before these fields are filled.
                CmbBox_CalKitType.SelectedIndex = Bna(BdId).Cal.CalKitType
                'open
                Text_OpDelay.Text = (Bna(BdId).Cal.CkitUser2.op_del / 1.0E-12).ToString(fmtCal)
                ' Z0 and lo_res are shown as stored. The other fields are divided by a fixed
                ' factor, which the KeyDown handlers multiply back. For example, an op_del of
                ' 3.2E-11 shows as 3.2E-11 / 1.0E-12 = "32.00000", and loss is divided by 1.0E+9.
                Text_OpZ0.Text = Bna(BdId).Cal.CkitUser2.op_imp.ToString(fmtCal)
                Text_OpLoss.Text = (Bna(BdId).Cal.CkitUser2.op_loss / 1.0E+9).ToString(fmtCal)
                Text_OpC0.Text = (Bna(BdId).Cal.CkitUser2.dblCap_C0 / 1.0E-15).ToString(fmtCal)
                Text_OpC1.Text = (Bna(BdId).Cal.CkitUser2.dblCap_C1 / 1.0E-27).ToString(fmtCal)
                Text_OpC2.Text = (Bna(BdId).Cal.CkitUser2.dblCap_C2 / 1.0E-36).ToString(fmtCal)
                Text_OpC3.Text = (Bna(BdId).Cal.CkitUser2.dblCap_C3 / 1.0E-45).ToString(fmtCal)
                'short
                Text_ShDelay.Text = (Bna(BdId).Cal.CkitUser2.sh_del / 1.0E-12).ToString(fmtCal)
                Text_ShZ0.Text = Bna(BdId).Cal.CkitUser2.sh_imp.ToString(fmtCal)
                Text_ShLoss.Text = (Bna(BdId).Cal.CkitUser2.sh_loss / 1.0E+9).ToString(fmtCal)
                Text_ShL0.Text = (Bna(BdId).Cal.CkitUser2.dblind_L0 / 1.0E-12).ToString(fmtCal)
                Text_ShL1.Text = (Bna(BdId).Cal.CkitUser2.dblind_L1 / 1.0E-24).ToString(fmtCal)
                Text_ShL2.Text = (Bna(BdId).Cal.CkitUser2.dblind_L2 / 1.0E-33).ToString(fmtCal)
                Text_ShL3.Text = (Bna(BdId).Cal.CkitUser2.dblind_L3 / 1.0E-42).ToString(fmtCal)
                'load
                Text_LoDelay.Text = (Bna(BdId).Cal.CkitUser2.lo_del / 1.0E-12).ToString(fmtCal)
                Text_LoZ0.Text = Bna(BdId).Cal.CkitUser2.lo_imp.ToString(fmtCal)
                Text_LoLoss.Text = (Bna(BdId).Cal.CkitUser2.lo_loss / 1.0E+9).ToString(fmtCal)
                Text_LoResi.Text = Bna(BdId).Cal.CkitUser2.lo_res.ToString(fmtCal)
            Else
                ' The other layout reads three parameter sets from CkitUser1 into d, in the order
                ' open, short, load, indexed by idx 0, 1 and 2 below.
                Dim d As ClsBNA.StructCkitUserParam() = {
                Bna(BdId).Cal.CkitUser1.OpenParam,
                Bna(BdId).Cal.CkitUser1.ShortParam,
                Bna(BdId).Cal.CkitUser1.LoadParam}

                Dim idx As Integer = 0
                'open
                Text_OpRs.Text = d(idx).dblRs.ToString("#0.0")
                ' Values are shown with one decimal. Rs is unscaled, while Ls is divided by
                ' 1.0E-12 and Cp by 1.0E-15. For example, a dblCp of 1.25E-13 shows as "125.0".
                Text_OpLs.Text = (d(idx).dblLs / 1.0E-12).ToString("#0.0")
                Text_OpCp.Text = (d(idx).dblCp / 1.0E-15).ToString("#0.0")
                idx += 1
                'short
                Text_ShRs.Text = d(idx).dblRs.ToString("#0.0")
                Text_ShLs.Text = (d(idx).dblLs / 1.0E-12).ToString("#0.0")
                Text_ShCp.Text = (d(idx).dblCp / 1.0E-15).ToString("#0.0")
                idx += 1
                'load
                Text_LoRs.Text = d(idx).dblRs.ToString("#0.0")
                Text_LoLs.Text = (d(idx).dblLs / 1.0E-12).ToString("#0.0")
                Text_LoCp.Text = (d(idx).dblCp / 1.0E-15).ToString("#0.0")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stops the refresh so that get_stim no longer runs on the closed form, then updates frmMain.
    ''' </summary>
    Private Sub frmCalibrations_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Timer1.Stop()
        Timer1.Enabled = False
        frmMain.Get_stim()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        get_stim()
    End Sub

    ''' <summary>
    ''' Re-runs frmCalibrations_Load to resize the window and show the matching kit group. That also
    ''' rebuilds both combo lists and restarts the timer, and get_stim runs again afterwards to fill
    ''' the kit fields.
    ''' </summary>
    Private Sub Chk_CalKit_Click(sender As Object, e As EventArgs) Handles Chk_CalKit.Click
        blnCalKit = Chk_CalKit.Checked
        frmCalibrations_Load(sender, e)
        get_stim()
    End Sub
    ''' <summary>
    ''' Pauses the timer while the pointer is over the method combo, so a refresh does not reset the
    ''' selection while the user picks. The form's own hover handler resumes it.
    ''' </summary>
    Private Sub CmbBox_Cal_MouseHover(sender As Object, e As EventArgs) Handles CmbBox_Cal.MouseHover
        Timer1.Enabled = False
    End Sub

    Private Sub frmCalibrations_MouseHover(sender As Object, e As EventArgs) Handles Me.MouseHover
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Sends the user's check as OnOff 1 or 0. get_stim then sets Chk_Cal from Status, so
    ''' afterwards the box shows what Status reports.
    ''' </summary>
    Private Sub Chk_Cal_Click(sender As Object, e As EventArgs) Handles Chk_Cal.Click

        Bna(BdId).Cal.OnOff = If(Chk_Cal.Checked, 1, 0)
        get_stim()
        frmMain.Get_stim()
    End Sub

    ''' <summary>
    ''' Pauses refresh while the pointer is over a kit group, because get_stim rewrites every kit
    ''' text box and would overwrite text being typed.
    ''' </summary>
    Private Sub GrpBox_Trans_MouseHover(sender As Object, e As EventArgs) Handles GrpBox_Trans.MouseHover
        Timer1.Enabled = False
    End Sub

    Private Sub GrpBox_F1P_MouseHover(sender As Object, e As EventArgs) Handles GrpBox_F1P.MouseHover
        Timer1.Enabled = False
    End Sub


    '## Trans ********************************************************************************
    Private Sub KeyChk(e As KeyPressEventArgs)
        ' Keeps digits, Backspace, '.' and '-', and swallows every other character by setting
        ' Handled. It does not check where they are placed, so text such as "1.2.3" or "5-" can be
        ' typed. Key_input then fails to parse it and Enter does nothing.
        If ((e.KeyChar >= "0"c) AndAlso (e.KeyChar <= "9"c)) = False Then
            If e.KeyChar <> ControlChars.Back AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> "-" Then
                e.Handled = True
            End If
        End If
    End Sub
    '##Open----------------------------------------------------------------
    Private Sub Text_OpRs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpRs.KeyPress
        ' Every kit text box routes its KeyPress through KeyChk.
        KeyChk(e)
    End Sub
    Private Sub Text_OpLs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpLs.KeyPress
        KeyChk(e)
    End Sub
    Private Sub Text_OpCp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpCp.KeyPress
        KeyChk(e)
    End Sub
    '##Short----------------------------------------------------------------
    Private Sub Text_ShRs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShRs.KeyPress
        KeyChk(e)
    End Sub
    Private Sub Text_ShLs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShLs.KeyPress
        KeyChk(e)
    End Sub
    Private Sub Text_ShCp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShCp.KeyPress
        KeyChk(e)
    End Sub
    '##Load----------------------------------------------------------------
    Private Sub Text_LoRs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_LoRs.KeyPress
        KeyChk(e)
    End Sub
    Private Sub Text_LoLs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_LoLs.KeyPress
        KeyChk(e)
    End Sub
    Private Sub Text_LoCp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_LoCp.KeyPress
        KeyChk(e)
    End Sub


    Private Function Key_input(tb As TextBox, e As KeyEventArgs, ByRef dblData As Double) As Boolean
        Dim I As Integer
        Dim bck As Boolean
        I = e.KeyCode
        bck = False
        Try
            If I = Keys.Enter AndAlso tb.Text <> "" Then
                dblData = Convert.ToDouble(tb.Text)
                bck = True
            End If
        Catch ex As Exception

        End Try
        Return bck
    End Function
    '##Open----------------------------------------------------------------
    Private Sub Text_OpRs_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpRs.KeyDown
        ' On Enter, the value is stored in CkitUser1 and sent with SetCKit1, focus moves to the
        ' next box, and get_stim reformats the fields. Focus runs Rs, Ls, Cp within open, then
        ' short, then load, and from load Cp back to open Rs.
        Dim dblData As Double = 0.0
        If Key_input(Text_OpRs, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser1.OpenParam.dblRs = dblData
            Bna(BdId).Cal.SetCKit1()
            Text_OpLs.Focus()
            get_stim()
        End If
    End Sub
    Private Sub Text_OpLs_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpLs.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_OpLs, e, dblData) = True Then
            ' Ls is entered in units of 1.0E-12, the inverse of the display in get_stim. For
            ' example, typing 250 stores 2.5E-10.
            Bna(BdId).Cal.CkitUser1.OpenParam.dblLs = dblData * 1.0E-12
            Bna(BdId).Cal.SetCKit1()
            Text_OpCp.Focus()
            get_stim()
        End If
    End Sub
    Private Sub Text_OpCp_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpCp.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_OpCp, e, dblData) = True Then
            ' Cp uses a factor of 1.0E-15, so typing 125 stores 1.25E-13 and shows again as
            ' "125.0".
            Bna(BdId).Cal.CkitUser1.OpenParam.dblCp = dblData * 1.0E-15
            Bna(BdId).Cal.SetCKit1()
            Text_ShRs.Focus()
            get_stim()
        End If
    End Sub
    '##Short----------------------------------------------------------------
    Private Sub Text_ShRs_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShRs.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShRs, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser1.ShortParam.dblRs = dblData
            Bna(BdId).Cal.SetCKit1()
            Text_ShLs.Focus()
            get_stim()
        End If
    End Sub
    Private Sub Text_ShLs_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShLs.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShLs, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser1.ShortParam.dblLs = dblData * 1.0E-12
            Bna(BdId).Cal.SetCKit1()
            Text_ShCp.Focus()
            get_stim()
        End If
    End Sub
    Private Sub Text_ShCp_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShCp.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShCp, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser1.ShortParam.dblCp = dblData * 1.0E-15
            Bna(BdId).Cal.SetCKit1()
            Text_LoRs.Focus()
            get_stim()
        End If
    End Sub
    '##Load----------------------------------------------------------------
    Private Sub Text_LoRs_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_LoRs.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_LoRs, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser1.LoadParam.dblRs = dblData
            Bna(BdId).Cal.SetCKit1()
            Text_LoLs.Focus()
            get_stim()
        End If
    End Sub
    Private Sub Text_LoLs_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_LoLs.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_LoLs, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser1.LoadParam.dblLs = dblData * 1.0E-12
            Bna(BdId).Cal.SetCKit1()
            Text_LoCp.Focus()
            get_stim()
        End If
    End Sub
    Private Sub Text_LoCp_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_LoCp.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_LoCp, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser1.LoadParam.dblCp = dblData * 1.0E-15
            Bna(BdId).Cal.SetCKit1()
            ' This is the last box of the cycle, so focus wraps to Text_OpRs.
            Text_OpRs.Focus()
            get_stim()
        End If
    End Sub

    '## F1P Female Male ********************************************************************************
    Private Sub Text_OpDelay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpDelay.KeyPress
        ' The F1P boxes use the same keystroke filter as the Trans boxes.
        KeyChk(e)
    End Sub

    Private Sub Text_OpZ0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpZ0.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_OpLoss_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpLoss.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_OpC0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpC0.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_OpC1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpC1.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_OpC2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpC2.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_OpC3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_OpC3.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_ShDelay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShDelay.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_ShZ0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShZ0.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_ShLoss_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShLoss.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_ShL0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShL0.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_ShL1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShL1.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_ShL2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShL2.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_ShL3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_ShL3.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_LoDelay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_LoDelay.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_LoZ0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_LoZ0.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_LoLoss_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_LoLoss.KeyPress
        KeyChk(e)
    End Sub

    Private Sub Text_LoResi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Text_LoResi.KeyPress
        KeyChk(e)
    End Sub

    'Open
    Private Sub Text_OpDelay_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpDelay.KeyDown
        ' F1P fields follow the same Enter, store, SetCKit1, focus, get_stim pattern on CkitUser2.
        ' The order within each group is delay, Z0, loss, then C0 to C3 or L0 to L3; the load
        ' group ends on Text_LoResi and wraps to Text_OpDelay.
        Dim dblData As Double = 0.0
        If Key_input(Text_OpDelay, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.op_del = dblData * 1.0E-12
            Bna(BdId).Cal.SetCKit1()
            Text_OpZ0.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_OpZ0_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpZ0.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_OpZ0, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.op_imp = dblData
            Bna(BdId).Cal.SetCKit1()
            Text_OpLoss.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_OpLoss_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpLoss.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_OpLoss, e, dblData) = True Then
            ' Loss is entered divided by 1.0E+9, so typing 2 stores 2.0E+9.
            Bna(BdId).Cal.CkitUser2.op_loss = dblData * 1.0E+9
            Bna(BdId).Cal.SetCKit1()
            Text_OpC0.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_OpC0_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpC0.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_OpC0, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.dblCap_C0 = dblData * 1.0E-15
            Bna(BdId).Cal.SetCKit1()
            Text_OpC1.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_OpC1_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpC1.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_OpC1, e, dblData) = True Then
            ' The C terms use the factors 1.0E-15, 1.0E-27, 1.0E-36 and 1.0E-45, each the same
            ' divisor get_stim applies. For example, typing 3 into C1 stores 3.0E-27.
            Bna(BdId).Cal.CkitUser2.dblCap_C1 = dblData * 1.0E-27
            Bna(BdId).Cal.SetCKit1()
            Text_OpC2.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_OpC2_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpC2.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_OpC2, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.dblCap_C2 = dblData * 1.0E-36
            Bna(BdId).Cal.SetCKit1()
            Text_OpC3.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_OpC3_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_OpC3.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_OpC3, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.dblCap_C3 = dblData * 1.0E-45
            Bna(BdId).Cal.SetCKit1()
            Text_ShDelay.Focus()
            get_stim()
        End If
    End Sub

    'short
    Private Sub Text_ShDelay_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShDelay.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShDelay, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.sh_del = dblData * 1.0E-12
            Bna(BdId).Cal.SetCKit1()
            Text_ShZ0.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_ShZ0_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShZ0.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShZ0, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.sh_imp = dblData
            Bna(BdId).Cal.SetCKit1()
            Text_ShLoss.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_ShLoss_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShLoss.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShLoss, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.sh_loss = dblData * 1.0E+9
            Bna(BdId).Cal.SetCKit1()
            Text_ShL0.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_ShL0_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShL0.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShL0, e, dblData) = True Then
            ' The L terms use the factors 1.0E-12, 1.0E-24, 1.0E-33 and 1.0E-42, matching the
            ' divisors in get_stim.
            Bna(BdId).Cal.CkitUser2.dblind_L0 = dblData * 1.0E-12
            Bna(BdId).Cal.SetCKit1()
            Text_ShL1.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_ShL1_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShL1.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShL1, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.dblind_L1 = dblData * 1.0E-24
            Bna(BdId).Cal.SetCKit1()
            Text_ShL2.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_ShL2_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShL2.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShL2, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.dblind_L2 = dblData * 1.0E-33
            Bna(BdId).Cal.SetCKit1()
            Text_ShL3.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_ShL3_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_ShL3.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_ShL3, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.dblind_L3 = dblData * 1.0E-42
            Bna(BdId).Cal.SetCKit1()
            Text_LoDelay.Focus()
            get_stim()
        End If
    End Sub

    'load
    Private Sub Text_LoDelay_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_LoDelay.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_LoDelay, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.lo_del = dblData * 1.0E-12
            Bna(BdId).Cal.SetCKit1()
            Text_LoZ0.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_LoZ0_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_LoZ0.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_LoZ0, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.lo_imp = dblData
            Bna(BdId).Cal.SetCKit1()
            Text_LoLoss.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_LoLoss_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_LoLoss.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_LoLoss, e, dblData) = True Then
            Bna(BdId).Cal.CkitUser2.lo_loss = dblData * 1.0E+9
            Bna(BdId).Cal.SetCKit1()
            Text_LoResi.Focus()
            get_stim()
        End If
    End Sub

    Private Sub Text_LoResi_KeyDown(sender As Object, e As KeyEventArgs) Handles Text_LoResi.KeyDown
        Dim dblData As Double = 0.0
        If Key_input(Text_LoResi, e, dblData) = True Then
            ' The resistance is stored unscaled, and focus then wraps to the first F1P box,
            ' Text_OpDelay.
            Bna(BdId).Cal.CkitUser2.lo_res = dblData
            Bna(BdId).Cal.SetCKit1()
            Text_OpDelay.Focus()
            get_stim()
        End If
    End Sub

    ''' <summary>
    ''' Saves the new type under CALKITTYPE and sets Cal.CalKitType, then calls GetCKit1 before
    ''' get_stim so the fields are refreshed after the type change. This handler also runs when
    ''' get_stim assigns a different SelectedIndex.
    ''' </summary>
    Private Sub CmbBox_CalKitType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbBox_CalKitType.SelectedIndexChanged
        Dim After_Type As Integer = CmbBox_CalKitType.SelectedIndex
        Ini.WriteProfileString("CALIBRATION", "CALKITTYPE", After_Type.ToString)
        Bna(BdId).Cal.CalKitType = After_Type
        Bna(BdId).Cal.GetCKit1()
        get_stim()
    End Sub

    ''' <summary>
    ''' Acts only for the button that became checked. Female is stored as 0 under CONNECTOR and in
    ''' CalKitConn, then GetCKit1 and get_stim refresh the fields.
    ''' </summary>
    Private Sub RdoBtn_Female_Click(sender As Object, e As EventArgs) Handles RdoBtn_Female.Click
        If RdoBtn_Female.Checked Then
            Dim After_Conn As Integer = 0
            Ini.WriteProfileString("CALIBRATION", "CONNECTOR", After_Conn.ToString)
            Bna(BdId).Cal.CalKitConn = After_Conn
            Bna(BdId).Cal.GetCKit1()
            get_stim()
        End If
    End Sub

    ''' <summary>
    ''' Male is stored as 1, and get_stim treats any non-zero CalKitConn as male.
    ''' </summary>
    Private Sub RdoBtn_Male_Click(sender As Object, e As EventArgs) Handles RdoBtn_Male.Click
        If RdoBtn_Male.Checked Then
            Dim After_Conn As Integer = 1
            Ini.WriteProfileString("CALIBRATION", "CONNECTOR", After_Conn)
            Bna(BdId).Cal.CalKitConn = After_Conn
            Bna(BdId).Cal.GetCKit1()
            get_stim()
        End If
    End Sub

    ''' <summary>
    ''' Like the other group hover handlers, this pauses refresh while the pointer is over a kit
    ''' group.
    ''' </summary>
    Private Sub GrpBox_Load_MouseHover(sender As Object, e As EventArgs) Handles GrpBox_Load.MouseHover
        Timer1.Enabled = False
    End Sub

    Private Sub GrpBox_Short_MouseHover(sender As Object, e As EventArgs) Handles GrpBox_Short.MouseHover
        Timer1.Enabled = False
    End Sub

    Private Sub GrpBox_Open_MouseHover(sender As Object, e As EventArgs) Handles GrpBox_Open.MouseHover
        Timer1.Enabled = False
    End Sub
End Class
