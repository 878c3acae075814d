' Saves the analyzer state of the selected board, Bna(BdId), to a comma-separated sheet written in
' Shift_JIS, together with marker, trace-scale and form settings, and restores that state from
' such a sheet. Each row starts with a keyword cell taken from KeyWdTbl. FileStore writes the rows
' in a fixed order. FileLoad looks up the first cell of each line, so keyed rows may come in any
' order, except that some keys are followed by a fixed run of unkeyed rows that it reads ahead.
' FileLoad parses everything into Temp_ locals first and only afterwards assigns them to
' Bna(BdId), Current, the INI file and frmMain. The overloaded cnv functions translate codes to
' sheet text and back through the module's name arrays, and the Unit constants scale
' calibration-kit values to and from the display units in the sheet.
Option Explicit On

Imports System.IO

Module MdlFiles

    ''' <summary>
    ''' Scale factors between the values the kit fields hold and the units shown in the sheet.
    ''' FileStore divides a kit value by its factor before formatting, and FileLoad multiplies the
    ''' parsed cell by the same factor. For example a delay of 3.5E-11 s divided by Unit_pS is
    ''' written as 35.00000 and read back as 35 × 1E-12.
    ''' </summary>
    Public Const Unit_GOHM As Double = 1 * 1000 * 1000 * 1000 'G ohm
    Public Const Unit_fF As Double = 1.0E-15 'fF
    Public Const Unit_e27F As Double = 1.0E-27 'Ｅ-27Ｆ
    Public Const Unit_e36F As Double = 1.0E-36 'Ｅ-36Ｆ
    Public Const Unit_e45F As Double = 1.0E-45 'Ｅ-45Ｆ

    ''' <summary>
    ''' Unit_pS scales all three delay cells (OPEN, SHORT, LOAD) and Unit_pH scales only the SHORT
    ''' L0 cell.
    ''' </summary>
    Public Const Unit_pS As Double = 1.0E-12         '1/1000000000000  'pico sec
    Public Const Unit_pH As Double = 1.0E-12         '1/1000000000000  'pico Henry

    ''' <summary>
    ''' Inductance factors for the SHORT L1, L2 and L3 cells, matched in order to the e-24, e-33 and
    ''' e-42 labels in its header row.
    ''' </summary>
    Public Const Unit_yH As Double = 1.0E-24         '1/1000000000000000000000000  '1e-24 H
    Public Const Unit_e33H As Double = 1.0E-33       '1e-33 H
    Public Const Unit_e42H As Double = 1.0E-42       '1e-42 H
    ''' <summary>
    ''' Written to the sheet as the CSV Sheet Rev value.
    ''' </summary>
    Dim File_Version As String = "1.00"

    ''' <summary>
    ''' Name tables for the cnv functions. A code is the position of its name, so writing maps code
    ''' to name and reading maps name back to position, with an unknown name giving -1. For example
    ''' ZConversion 3 is written as Z: REFL and read back as 3.
    ''' </summary>
    Dim aryConv As Object() = New Object() {"OFF", "Z: TRAN", "Y: TRAN", "Z: REFL", "Y: REFL", "1/S"}
    Dim aryCalKit As Object() = New Object() {"Don't Care", "User Define", "3.5mm", "3.5mm(R&S)"}
    Dim aryConn As Object() = New Object() {"Female", "Male"}
    ''' <summary>
    ''' aryPort and aryPortCode are parallel arrays. cnvMeasPort converts through their shared
    ''' position, not through the code value itself, so both arrays must keep the same length and
    ''' order.
    ''' </summary>
    Dim aryPort As String() = {"R", "A", "A/R", "S11", "S21"}
    Dim aryMethod As Object() = New Object() {"Norm", "Trans", "1 Port"}
    Dim aryPortCode As Integer() = {0, 1, 16, 256, 512} ' 2 << 0, 2 << 0, 2 << 1, 2 << 7, 2 << 8

    ''' <summary>
    ''' Format for the scaled user-kit cells: at least one integer digit and exactly five decimals.
    ''' So 35 prints as 35.00000, and a value below 0.000005 of its unit prints as 0.00000.
    ''' </summary>
    Const fmtCal As String = "#0.00000"

    ''' <summary>
    ''' One marker as read from the sheet: its number, its frequency in Hz and whether it was
    ''' enabled. FileLoad keeps six of these, at indices 1 to 6.
    ''' </summary>
    Public Structure structMkr
        Dim num As Integer
        Dim freq As Double
        Dim active As Boolean

        ''' <summary>
        ''' Arguments come in the order number, frequency, enabled, while the sheet row holds
        ''' number, enabled, frequency. FileLoad reorders the cells when it calls this.
        ''' </summary>
        Public Sub New(ByVal _num As Integer, _f As Double, _active As Boolean)
            num = _num
            freq = _f
            active = _active
        End Sub
    End Structure

    ''' <summary>
    ''' Scale of one trace as read from the Scale_of_Trace block. active holds the checkbox state of
    ''' that trace on frmMain, not a Bna setting.
    ''' </summary>
    Public Structure structScale
        Dim Ref As Single ''<Reference value
        Dim Div As Single '' /div
        Dim Pos As Integer ''<Position
        Dim active As Boolean

        Public Sub New(_ref As Single, _div As Single, _pos As Integer, _active As Boolean)
            Ref = _ref
            Div = _div
            Pos = _pos
            active = _active
        End Sub
    End Structure

    ''' <summary>
    ''' Pairs a ReadItem value with the text that FileStore writes as the first cell of a row and
    ''' that FileLoad matches to recognise the row.
    ''' </summary>
    Public Structure Keyword
        Dim num As Integer
        Dim word As String
        Public Sub New(ByVal n As Integer, ByVal v As String)
            num = n
            word = v
        End Sub
    End Structure

    ''' <summary>
    ''' Each value is also the position of its entry in KeyWdTbl, and FileStore relies on this when
    ''' it indexes KeyWdTbl by a ReadItem. Adding a member therefore means adding its Keyword at the
    ''' same position in the table.
    ''' </summary>
    Public Enum ReadItem
        _Application
        _Date
        _CSVRev
        _Board
        _Product
        _Serial
        _Channel
        _Electrical
        _Port_Impedance
        _Parameter_conversion
        _CAL_status
        _CAL_Method
        _CALKit_Type
        _User_Cal_Kit_Conn
        _User_CalKit_OPEN_Item
        _OPEN_Calibration_data
        _User_CalKit_SHORT_Item
        _SHORT_Calibration_data
        _User_CalKit_LOAD_Item
        _LOAD_Calibration_data
        _Standard_CalKit_Item
        _OPEN_Calibration_data2
        _SHORT_Calibration_data2
        _LOAD_Calibration_data2
        _Marker_Number
        _Aperture
        _Sweep_Time
        _Measurement_Port
        _Sweep_Cont
        _Part_Sweep
        _Number_of_Freq_Segment
        _Segment_Number
        _PortExtension
        _Number_of_Trace_Point
        _Trace_Number
        _Scale_Of_Trace
        _C0_Freq
        _Polar
    End Enum

    ''' <summary>
    ''' Entries must stay in ReadItem order. The three calibration-data texts occur twice. FileLoad
    ''' takes the first match, so a row with one of those texts always resolves to the user-kit
    ''' item. The standard-kit rows are instead read ahead by the Standard Cal Kit Item case.
    ''' </summary>
    Dim KeyWdTbl() As Keyword = New Keyword() {
        New Keyword(ReadItem._Application, "Application Name"),
        New Keyword(ReadItem._Date, "Date"),
        New Keyword(ReadItem._CSVRev, "CSV Sheet Rev"),
        New Keyword(ReadItem._Board, "Board Number"),
        New Keyword(ReadItem._Product, "Product Name/NACServer/Temp"),
        New Keyword(ReadItem._Serial, "Serial Number"),
        New Keyword(ReadItem._Channel, "Channel"),
        New Keyword(ReadItem._Electrical, "Electrical length correction"),
        New Keyword(ReadItem._Port_Impedance, "Port Impedance(Z0)"),
        New Keyword(ReadItem._Parameter_conversion, "Parameter conversion"),
        New Keyword(ReadItem._CAL_status, "CAL status (ON/OFF)/leap"),
        New Keyword(ReadItem._CAL_Method, "CAL Method"),
        New Keyword(ReadItem._CALKit_Type, "CAL Kit Type"),
        New Keyword(ReadItem._User_Cal_Kit_Conn, "User Cal Kit Connect Type"),
        New Keyword(ReadItem._User_CalKit_OPEN_Item, "User Cal Kit OPEN Item"),
        New Keyword(ReadItem._OPEN_Calibration_data, "OPEN Calibration data"),
        New Keyword(ReadItem._User_CalKit_SHORT_Item, "User Cal Kit SHORT Item"),
        New Keyword(ReadItem._SHORT_Calibration_data, "SHORT Calibration data"),
        New Keyword(ReadItem._User_CalKit_LOAD_Item, "User Cal Kit LOAD Item"),
        New Keyword(ReadItem._LOAD_Calibration_data, "LOAD Calibration data"),
        New Keyword(ReadItem._Standard_CalKit_Item, "Standard Cal Kit Item"),
        New Keyword(ReadItem._OPEN_Calibration_data2, "OPEN Calibration data"),
        New Keyword(ReadItem._SHORT_Calibration_data2, "SHORT Calibration data"),
        New Keyword(ReadItem._LOAD_Calibration_data2, "LOAD Calibration data"),
        New Keyword(ReadItem._Marker_Number, "Marker Number"),
        New Keyword(ReadItem._Aperture, "Aperture(%)"),
        New Keyword(ReadItem._Sweep_Time, "Sweep Time[sec]"),
        New Keyword(ReadItem._Measurement_Port, "Measurement Port"),
        New Keyword(ReadItem._Sweep_Cont, "Sweep Continuous OnOff"),
        New Keyword(ReadItem._Part_Sweep, "Part Sweep OnOff/Start Point/Stop Point"),
        New Keyword(ReadItem._Number_of_Freq_Segment, "Number of Freq.Segments"),
        New Keyword(ReadItem._Segment_Number, "Segment Number"),
        New Keyword(ReadItem._PortExtension, "Port Extension"),
        New Keyword(ReadItem._Number_of_Trace_Point, "Number of Trace points"),
        New Keyword(ReadItem._Trace_Number, "Trace Number"),
        New Keyword(ReadItem._Scale_Of_Trace, "Scale_of_Trace"),
        New Keyword(ReadItem._C0_Freq, "C0 Freq"),
         New Keyword(ReadItem._Polar, "Polar")
    }

    Dim DataTitlesList() As String = New String() {}

    ''' <summary>
    ''' Writes the whole state of board BdId to strFilePath, replacing any existing file. Rows come
    ''' out in a fixed order: identification, sweep and calibration kit, markers, measurement and
    ''' calibration settings, frequency segments, trace scales, and last one row per trace point.
    ''' The calibration-kit block depends on the product name. When the calibration status is
    ''' positive, the calibration object also writes to the same path.
    ''' </summary>
    Public Sub FileStore(ByVal strFilePath As String)
        Dim strFileExt As String = Path.GetExtension(strFilePath)

        Try
            Dim strAppName As String
            ' The application name is the file name, without extension, of the assembly that holds
            ' frmMain's type.
            strAppName = Path.GetFileNameWithoutExtension(Path.GetFileName(frmMain.GetType().Assembly().Location()))
            ' Local time as yyyyMMdd_HHmmss: fifteen characters, with an underscore between the
            ' date and the time.
            Dim strDate As String = Date.Now.ToString("yyyyMMdd_HHmmss")
            Dim intResult As Integer

            Dim strstat As String = Nothing

            ' Passing False for append overwrites an existing file. The Using block closes the
            ' writer even when building a row throws.
            Using writer As StreamWriter = New StreamWriter(strFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                ' Every row is built as keyword, comma, then values, with no quoting. A value that
                ' contains a comma would therefore become extra cells when FileLoad splits the
                ' line.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Application).word, strAppName))
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Date).word, strDate))
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._CSVRev).word, File_Version))
                ' This is the board index. All the Bna rows below describe Bna(BdId), and FileLoad
                ' applies them to whichever board BdId selects at load time.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Board).word, BdId))  ''<V1.17 (1/2)
                ' Product name, version and thermometer reading share one row. FileLoad keeps only
                ' the product name, which it tests for R3760 to pick the calibration kit to
                ' restore.
                writer.WriteLine(String.Format("{0},{1},{2},{3}", KeyWdTbl(ReadItem._Product).word, Bna(BdId).IdenInfo.BnaProduct, Bna(BdId).IdenInfo.BnaVersion, Bna(BdId).Thermometer))
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Serial).word, Bna(BdId).IdenInfo.BnaSirial.ToString()))
                ' Z0 is written with default number formatting and read back with CSng.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Port_Impedance).word, Bna(BdId).Z0))
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Sweep_Cont).word, cnvOnOff(Bna(BdId).Sweep.OnOff)))
                ' The part-sweep cells come from the form controls, not from Bna: the checkbox as
                ' ON/OFF, then the two trigger text boxes as typed.
                writer.WriteLine(String.Format("{0},{1},{2},{3}", KeyWdTbl(ReadItem._Part_Sweep).word, cnvOnOff(frmMain.Chk_Part.Checked), frmMain.Text_Trigger_0.Text, frmMain.Text_Trigger_1.Text)) ''v4.04(1/1)Add   
                ' GetCKit1 is called before any CkitUser field is read. This mirrors FileLoad,
                ' which calls SetCKit1 only after assigning those fields.
                Bna(BdId).Cal.GetCKit1()
                ' Products whose name contains R3760 save the user kit 2 values and port extension
                ' in display units. All other products save the three Rs, Ls, Cp sets of user kit
                ' 1 unscaled. FileLoad makes the same test on the saved product cell to decide
                ' which set to restore.
                If Bna(BdId).IdenInfo.BnaProduct.Contains("R3760") Then
                    writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._CALKit_Type).word, cnvCalKitType(Bna(BdId).Cal.CalKitType)))
                    writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._User_Cal_Kit_Conn).word, cnvCalKitConn(Bna(BdId).Cal.CalKitConn)))
                    writer.WriteLine(String.Format("{0},{1},{2}", KeyWdTbl(ReadItem._PortExtension).word, cnvOnOff(Bna(BdId).PortExt.OnOff), Bna(BdId).PortExt.Time_P1))
                    ' A header row: FileLoad recognises its keyword but does nothing with it. The
                    ' data row that follows carries the values.
                    writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._User_CalKit_OPEN_Item).word, "Z0[ohm],Delay[ps],Loss[G ohm/s],C0[e-15] F,C1[e-27] F/Hz,C2[e-36] F/Hz2,C3[e-45] F/Hz3"))
                    ' Each value is divided by its Unit constant and formatted with fmtCal. For
                    ' example op_loss 2E9 is written as 2.00000, and FileLoad multiplies it back
                    ' by Unit_GOHM.
                    writer.WriteLine(String.Format("{0},{1},{2},{3},{4},{5},{6},{7}", KeyWdTbl(ReadItem._OPEN_Calibration_data).word,
                                                   Bna(BdId).Cal.CkitUser2.op_imp.ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.op_del / Unit_pS).ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.op_loss / Unit_GOHM).ToString(fmtCal),
                                                   (Bna(BdId).Cal.CkitUser2.dblCap_C0 / Unit_fF).ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.dblCap_C1 / Unit_e27F).ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.dblCap_C2 / Unit_e36F).ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.dblCap_C3 / Unit_e45F).ToString(fmtCal)))
                    writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._User_CalKit_SHORT_Item).word, "Z0[ohm],Delay[ps],Loss[G ohm/s],Loss[G ohm/s],L1[e-24] H/Hz,L2[e-33] H/Hz2,L3[e-42] H/Hz3"))
                    ' Same layout as the OPEN row, except that L0 is scaled by Unit_pH and L1 to
                    ' L3 by the three inductance factors.
                    writer.WriteLine(String.Format("{0},{1},{2},{3},{4},{5},{6},{7}", KeyWdTbl(ReadItem._SHORT_Calibration_data).word,
                                                   Bna(BdId).Cal.CkitUser2.sh_imp.ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.sh_del / Unit_pS).ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.sh_loss / Unit_GOHM).ToString(fmtCal),
                                                   (Bna(BdId).Cal.CkitUser2.dblind_L0 / Unit_pH).ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.dblind_L1 / Unit_yH).ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.dblind_L2 / Unit_e33H).ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.dblind_L3 / Unit_e42H).ToString(fmtCal)))
                    writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._User_CalKit_LOAD_Item).word, "Z0[ohm],Delay[ps],Loss[ohm/S],Resistance[ohm]"))
                    ' The load resistance is written in its own units with default formatting
                    ' rather than through fmtCal, and FileLoad reads it back without scaling.
                    writer.WriteLine(String.Format("{0},{1},{2},{3},{4}", KeyWdTbl(ReadItem._LOAD_Calibration_data).word,
                                                   Bna(BdId).Cal.CkitUser2.lo_imp.ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.lo_del / Unit_pS).ToString(fmtCal), (Bna(BdId).Cal.CkitUser2.lo_loss / Unit_GOHM).ToString(fmtCal),
                                                   Bna(BdId).Cal.CkitUser2.lo_res))
                Else
                    ' This keyword row is followed by exactly three rows, OPEN, SHORT and then
                    ' LOAD. FileLoad reads them without looking up their first cells, so their
                    ' order here must not change.
                    writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Standard_CalKit_Item).word, "Imp Rs[ohm],Imp Ls[H],Imp Cp[F]"))
                    writer.WriteLine(String.Format("{0},{1},{2},{3}", KeyWdTbl(ReadItem._OPEN_Calibration_data2).word, Bna(BdId).Cal.CkitUser1.OpenParam.dblRs, Bna(BdId).Cal.CkitUser1.OpenParam.dblLs, Bna(BdId).Cal.CkitUser1.OpenParam.dblCp))
                    writer.WriteLine(String.Format("{0},{1},{2},{3}", KeyWdTbl(ReadItem._SHORT_Calibration_data2).word, Bna(BdId).Cal.CkitUser1.ShortParam.dblRs, Bna(BdId).Cal.CkitUser1.ShortParam.dblLs, Bna(BdId).Cal.CkitUser1.ShortParam.dblCp))
                    writer.WriteLine(String.Format("{0},{1},{2},{3}", KeyWdTbl(ReadItem._LOAD_Calibration_data2).word, Bna(BdId).Cal.CkitUser1.LoadParam.dblRs, Bna(BdId).Cal.CkitUser1.LoadParam.dblLs, Bna(BdId).Cal.CkitUser1.LoadParam.dblCp))
                End If

                ' Header of the marker block. FileLoad reads exactly six rows after it, so this
                ' loop must write markers 1 to 6, which holds when Current.Mkr has seven entries.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Marker_Number).word, "Active,Freq.[Hz]"))

                ' Index 0 of Current.Mkr is not written. Each row is number, enabled as True or
                ' False, then frequency.
                For intCount As Integer = 1 To Current.Mkr.Length - 1
                    writer.WriteLine(String.Format("{0},{1},{2}", intCount, Current.Mkr(intCount).Enable, Current.Mkr(intCount).Freq))
                Next intCount
                ' The channel is stored as a plain integer and restored to Bna(BdId).Ch.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Channel).word, Bna(BdId).Ch)) ''<V1.17 (2/2)>
                'v4.01Add START
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Measurement_Port).word, cnvMeasPort(Bna(BdId).SensFunc)))
                'v4.01Add END 
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Parameter_conversion).word, cnvConv(Bna(BdId).ZConversion)))
                ' Status returns the on/off code and fills strstat, which goes into the third
                ' cell. Any nonzero code prints ON.
                intResult = Bna(BdId).Cal.Status(strstat)
                writer.WriteLine(String.Format("{0},{1},{2}", KeyWdTbl(ReadItem._CAL_status).word, cnvOnOff(intResult), strstat))  'CAL状態(Leap)
                ' Method indexes aryMethod, so a Method of 2 is written as 1 Port and read back as
                ' 2.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._CAL_Method).word, cnvMethod(Bna(BdId).Cal.Method)))
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Sweep_Time).word, Bna(BdId).Sweep.Time))
                ' The last cell is the Dist/Time choice that the electrical correction dialog keeps in
                ' the INI file (True: distance), written as True or False so that CBool can parse it on
                ' load. The dialog is opened as its own instance, not as frmElecLength's default one.
                writer.WriteLine(String.Format("{0},{1},{2},{3}", KeyWdTbl(ReadItem._Electrical).word, cnvOnOff(Bna(BdId).ElecLen.OnOff), Bna(BdId).ElecLen.Time, CBool(Ini.GetProfileString("EXECLENGTH", "DISTANCE", True))))
                ' Aperture is written as held. FileLoad parses it as Single and rounds it to an
                ' integer when applying it.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Aperture).word, Bna(BdId).Trc.Aperture)) ''v4.13Add
                ' C0 Freq comes from Current, not from Bna, and is restored to
                ' Current.EquivalentFMHz.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._C0_Freq).word, Current.EquivalentFMHz)) ''v4.14Add
                ' The count row is followed by one header row and then SegCounts data rows.
                ' FileLoad skips the header and reads exactly the counted number of rows, so the
                ' count and the loop below must agree.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Number_of_Freq_Segment).word, Bna(BdId).SegCounts))
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Segment_Number).word, "START[Hz],STOP[Hz],Ftype(0:ST/SP 1:CF/SP), POINT,START POWER[dBm],STOP POWER[dBm],RBW[HZ],SettlingTime[sec]"))       ''v4.04(1/3)   ''v4.10    
                For intCount As Integer = 0 To Bna(BdId).SegCounts - 1 ''v1.04
                    ' Cells are the index and then the eight segment fields in the header's order.
                    ' FileLoad ignores the index cell and takes the rest by position.
                    writer.WriteLine(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8}", intCount, Bna(BdId).Seg(intCount).dblFreq1, Bna(BdId).Seg(intCount).dblFreq2, Bna(BdId).Seg(intCount).lngFtype, Bna(BdId).Seg(intCount).lngPntN, Bna(BdId).Seg(intCount).sngPow1, Bna(BdId).Seg(intCount).sngPow2, Bna(BdId).Seg(intCount).sngRbw, Bna(BdId).Seg(intCount).sngStlTime)) ''v4.04 ''v4.10   
                Next intCount

                ' Seven rows follow in a fixed order, Logmag to SWR. FileLoad takes them by
                ' position and ignores their first cell, so reordering or adding rows here breaks
                ' loading. The last cell is the trace checkbox state as True or False.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Scale_Of_Trace).word, "REF,/DIV,POS,Active"))
                writer.WriteLine(String.Format("{0},{1},{2},{3},{4}", "Logmag", Bna(BdId).Trc.Logmag.Ref, Bna(BdId).Trc.Logmag.Pdiv, Bna(BdId).Trc.Logmag.Pos, frmMain.Chk_Trc_Logmag.Checked))
                writer.WriteLine(String.Format("{0},{1},{2},{3},{4}", "Phase", Bna(BdId).Trc.Phase.Ref, Bna(BdId).Trc.Phase.Pdiv, Bna(BdId).Trc.Phase.Pos, frmMain.Chk_Trc_Phase.Checked))
                writer.WriteLine(String.Format("{0},{1},{2},{3},{4}", "Linmag", Bna(BdId).Trc.Linmag.Ref, Bna(BdId).Trc.Linmag.Pdiv, Bna(BdId).Trc.Linmag.Pos, frmMain.Chk_Trc_Linmag.Checked))
                writer.WriteLine(String.Format("{0},{1},{2},{3},{4}", "Real", Bna(BdId).Trc.UdtReal.Ref, Bna(BdId).Trc.UdtReal.Pdiv, Bna(BdId).Trc.UdtReal.Pos, frmMain.Chk_Trc_Real.Checked))
                writer.WriteLine(String.Format("{0},{1},{2},{3},{4}", "Imag", Bna(BdId).Trc.UdtImag.Ref, Bna(BdId).Trc.UdtImag.Pdiv, Bna(BdId).Trc.UdtImag.Pos, frmMain.Chk_Trc_Imag.Checked))
                writer.WriteLine(String.Format("{0},{1},{2},{3},{4}", "Delay", Bna(BdId).Trc.GrpDelay.Ref, Bna(BdId).Trc.GrpDelay.Pdiv, Bna(BdId).Trc.GrpDelay.Pos, frmMain.Chk_Trc_Delay.Checked))
                writer.WriteLine(String.Format("{0},{1},{2},{3},{4}", "SWR", Bna(BdId).Trc.Swr.Ref, Bna(BdId).Trc.Swr.Pdiv, Bna(BdId).Trc.Swr.Pos, frmMain.Chk_Trc_SWR.Checked))
                ' The Polar radio button state as True or False, which FileLoad passes to CBool.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Polar).word, frmMain.RdoBtn_Polar.Checked))
                ' SegPoints sets both the count in this row and the number of data rows below.
                ' FileLoad skips the header that follows and then reads that many rows.
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Number_of_Trace_Point).word, Bna(BdId).SegPoints)) ''   v1.04
                writer.WriteLine(String.Format("{0},{1}", KeyWdTbl(ReadItem._Trace_Number).word, "Freq,LogMag,Phase,LinMag,Real,Imag,Delay,SWR"))
                For intCount As Integer = 0 To Bna(BdId).SegPoints - 1 ''v1.04
                    ' Each row is index, frequency and then the seven trace values. FileLoad reads
                    ' back only the seven trace cells, so FreqTbl is not restored from the sheet.
                    writer.WriteLine(String.Format("{0},{1},{2},{3},{4},{5},{6},{7},{8}", intCount, Bna(BdId).Trc.FreqTbl(intCount), Bna(BdId).Trc.Logmag.Data(intCount), Bna(BdId).Trc.Phase.Data(intCount), Bna(BdId).Trc.Linmag.Data(intCount), Bna(BdId).Trc.UdtReal.Data(intCount), Bna(BdId).Trc.UdtImag.Data(intCount), Bna(BdId).Trc.GrpDelay.Data(intCount), Bna(BdId).Trc.Swr.Data(intCount)))   ''v1.04 idx to int
                Next intCount

                ' Only a positive status hands the path to Cal.FileStore. FileLoad calls
                ' Cal.FileRead on the same path when the status cell reads ON.
                If 0 < intResult Then
                    Bna(BdId).Cal.FileStore(strFilePath)
                End If
            End Using
        Catch ex As Exception
            ' After a failure the sheet stays partly written, and the user is told.
            MessageBox.Show(ex.Message, "FILE WRITE ERROR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Restores board BdId from a sheet written by FileStore. Lines are read one at a time. The
    ''' first cell picks a case, lines with an unknown first cell are skipped, and some cases read
    ''' further lines directly. Values land in Temp_ locals first, and only after the file is closed
    ''' are they assigned to Bna(BdId), Current, the INI file and the frmMain controls. A keyed row
    ''' missing from the sheet leaves its local at its default, and that default is then applied.
    ''' </summary>
    Public Sub FileLoad(ByVal strFilePath As String)
        Dim strFileExt As String = Path.GetExtension(strFilePath)
        Dim item As String
        Dim Value() As String
        Dim strAppName As String
        Dim str As String
        Dim intIndex As Integer

        ' The application name is worked out the same way as in FileStore.
        strAppName = Path.GetFileNameWithoutExtension(Path.GetFileName(frmMain.GetType().Assembly().Location()))  'v4.03
        Dim sngReadData As Single ''<(V1.08)
        Dim intReadData As Integer ''<(V1.08)
        Dim strReadData As String ''<(V1.08)
        '--------------------------------------------------------------------(v4.07 START)
        Dim Temp_Product As String
        Dim Temp_CalKitType As String
        Dim Temp_CalKitConn As String
        Dim Temp_ElcenPort As String
        Dim Temp_Elcentime As Single
        Dim Temp_OpenZ0 As Single
        Dim Temp_OpenDelay, Temp_OpenLoss, Temp_OpenC0, Temp_OpenC1, Temp_OpenC2, Temp_OpenC3 As Double
        Dim Temp_ShortZ0 As Single
        Dim Temp_ShortDelay, Temp_ShortLoss, Temp_ShortL0, Temp_ShortL1, Temp_ShortL2, Temp_ShortL3 As Double
        Dim Temp_LoadZ0 As Single
        Dim Temp_LoadDelay As Double
        Dim Temp_LoadLoss As Double
        Dim Temp_LoadRes As Double
        '--------------------------------------------------- (v1.10AddStart)
        Dim sngOpenRs As Double
        Dim sngOpenLs As Double
        Dim sngOpenCp As Double
        Dim sngShortRs As Double
        Dim sngShortLs As Double
        Dim sngShortCp As Double
        Dim sngLoadRs As Double
        Dim sngLoadLs As Double
        Dim sngLoadCp As Double
        '------------------------------------------------------ (v1.10AddEnd)
        Dim Current_Ch As Integer  ''<V1.17 (1/2)>
        '--------------------------------------------------------------------(v4.07 END)

        Dim Temp_Z0 As Single
        Dim Temp_ZCon As Integer
        Dim Temp_CalStatus As Integer
        Dim Temp_CalMeth As Integer
        Dim Temp_Elc_Status As Integer
        Dim Temp_Elc_DistTime As Double
        Dim Temp_Elc_Dist As Boolean
        Dim Temp_Aperture As Single
        Dim Temp_C0Freq As Double

        ' Stays Nothing until a segment-count row is read. With no such row Temp_SegCounts is 0,
        ' so the copy loop below does not run.
        Dim Temp_Seg() As ClsBNA.SourSeg = Nothing
        Dim Temp_SegCounts As Integer
        Dim Temp_ptsOFtrace As Integer
        Dim Temp_ScaleLogmag As structScale
        Dim Temp_ScalePhase As structScale
        Dim Temp_ScaleLinmag As structScale
        Dim Temp_ScaleReal As structScale
        Dim Temp_ScaleImag As structScale
        Dim Temp_ScaleDelay As structScale
        Dim Temp_ScaleSWR As structScale
        Dim Temp_Sweep_Time As Single
        Dim Temp_Sweep_Onoff As Integer
        Dim Temp_Port As Integer

        ' The trace arrays stay Nothing until a trace-point row is read. Array.Copy with a Nothing
        ' source throws ArgumentNullException, so a sheet without that row stops the restore at
        ' the first trace copy.
        Dim Temp_LogmagTrace() As Single
        Dim Temp_PhaseTrace() As Single
        Dim Temp_LinmagTrace() As Single
        Dim Temp_RealTrace() As Single
        Dim Temp_ImagTrace() As Single
        Dim Temp_DelayTrace() As Single
        Dim Temp_SWRTrace() As Single
        ' Indices 0 to 6. Only 1 to 6 are filled, matching the checkbox array used when applying.
        Dim Temp_Mkr(6) As structMkr
        ' Any parse or lookup failure jumps to the Catch, which tells the user. If it happens while
        ' reading, nothing below is applied. If it happens while applying, the earlier assignments
        ' stay.
        Try
            Using reader As StreamReader = New StreamReader(strFilePath)
                item = reader.ReadLine()
                While (item IsNot Nothing)
                    ' Cells are split on every comma with no quote handling. Value(0) is the
                    ' keyword, and any missing cell a case asks for throws
                    ' IndexOutOfRangeException.
                    Value = (CStr(item).Split(","))
                    str = Value(0)
                    ' Searches KeyWdTbl in order for the first entry whose text equals the cell
                    ' exactly, letter case included. For duplicate texts the lower ReadItem wins.
                    ' No match gives -1, which no Case handles, so the line is passed over.
                    With KeyWdTbl.Where(Function(kw) kw.word = str).ToList ''<== V1.09
                        If 0 < .Count Then
                            intIndex = .First.num   ''<== V1.09
                        Else
                            intIndex = -1
                        End If
                        Select Case intIndex
                            ' Of the identification rows, only the product name takes part in the
                            ' restore. The other cells are still converted, so a malformed number
                            ' in them throws.
                            Case ReadItem._Application
                                strReadData = Value(1)
                            Case ReadItem._Date
                                strReadData = Value(1)
                            Case ReadItem._CSVRev
                                intReadData = CInt(Value(1))
                            Case ReadItem._Board
                                intReadData = CInt(Value(1))
                            Case ReadItem._Product ''v4.10
                                ' Kept for the R3760 test that chooses which calibration kit is
                                ' restored.
                                Temp_Product = Value(1)
                                strReadData = Value(2) ''v4.10
                                sngReadData = CSng(Value(3)) ''v4.10
                            Case ReadItem._Serial ''v4.10
                                strReadData = Value(1)
                            Case ReadItem._Port_Impedance
                                Temp_Z0 = CSng(Value(1))
                            Case ReadItem._Sweep_Cont ''v1.08
                                ' cnvOnOff(String) returns 1 or 0 as text, and CInt turns that
                                ' back into a number. ON is matched in any letter case, and
                                ' anything else counts as 0.
                                Temp_Sweep_Onoff = CInt(cnvOnOff(Value(1)))
                            Case ReadItem._Part_Sweep ''v1.08
                                intReadData = CInt(cnvOnOff(Value(1)))
                                intReadData = CInt(Value(2)) ''v4.07
                                intReadData = CInt(Value(3)) ''v4.07
                            Case ReadItem._CALKit_Type ''v1.08  
                                Temp_CalKitType = Value(1)
                            Case ReadItem._User_Cal_Kit_Conn   ''v1.08
                                Temp_CalKitConn = Value(1)
                            Case ReadItem._PortExtension ''v1.08
                                ' Kept as the text 1 or 0 and converted with CInt only when
                                ' applied.
                                Temp_ElcenPort = cnvOnOff(Value(1))
                                Temp_Elcentime = CSng(Value(2))
                            Case ReadItem._OPEN_Calibration_data ''⑥)
                                Temp_OpenZ0 = CSng(Value(1))
                                ' For example a cell of 35.00000 becomes 35 × 1E-12 = 3.5E-11.
                                Temp_OpenDelay = Convert.ToDouble(Value(2)) * Unit_pS
                                Temp_OpenLoss = Convert.ToDouble(Value(3)) * Unit_GOHM
                                Temp_OpenC0 = Convert.ToDouble(Value(4)) * Unit_fF
                                Temp_OpenC1 = Convert.ToDouble(Value(5)) * Unit_e27F
                                Temp_OpenC2 = Convert.ToDouble(Value(6)) * Unit_e36F   '' Ｅ-36Ｆ
                                Temp_OpenC3 = Convert.ToDouble(Value(7)) * Unit_e45F
                            Case ReadItem._SHORT_Calibration_data '' v1.09
                                Temp_ShortZ0 = CSng(Value(1))
                                Temp_ShortDelay = Convert.ToDouble(Value(2)) * Unit_pS
                                Temp_ShortLoss = Convert.ToDouble(Value(3)) * Unit_GOHM
                                Temp_ShortL0 = Convert.ToDouble(Value(4)) * Unit_pH '' ⑨) Ｅ-12Ｈ
                                Temp_ShortL1 = Convert.ToDouble(Value(5)) * Unit_yH
                                Temp_ShortL2 = Convert.ToDouble(Value(6)) * Unit_e33H '' ⑪) Ｅ-33Ｈ
                                Temp_ShortL3 = Convert.ToDouble(Value(7)) * Unit_e42H
                            Case ReadItem._LOAD_Calibration_data ''make1124
                                Temp_LoadZ0 = CSng(Value(1))
                                Temp_LoadDelay = Convert.ToDouble(Value(2)) * Unit_pS
                                Temp_LoadLoss = Convert.ToDouble(Value(3)) * Unit_GOHM
                                Temp_LoadRes = Convert.ToDouble(Value(4))
                            ' Reads the next three lines as OPEN, SHORT and LOAD whatever their
                            ' first cell says, taking Rs, Ls and Cp from cells 1 to 3. Because
                            ' they are consumed here, the main loop never looks them up.
                            Case ReadItem._Standard_CalKit_Item  '--------------------------------------------------------------------------------(v1.10UpdateStart)
                                Value = (CStr(reader.ReadLine()).Split(","))
                                sngOpenRs = CDbl(Value(1))
                                sngOpenLs = CDbl(Value(2)) ''V1.10Add
                                sngOpenCp = CDbl(Value(3)) ''V1.10Add

                                Value = (CStr(reader.ReadLine()).Split(","))
                                sngShortRs = CDbl(Value(1))
                                sngShortLs = CDbl(Value(2)) ''V1.10Add
                                sngShortCp = CDbl(Value(3)) ''V1.10Add

                                Value = (CStr(reader.ReadLine()).Split(","))
                                sngLoadRs = CDbl(Value(1))
                                sngLoadLs = CDbl(Value(2)) ''V1.10Add
                                sngLoadCp = CDbl(Value(3)) ''V1.10Add
                                '--------------------------------------------------------------------------------(v1.10UpdateEnd)
                            Case ReadItem._Marker_Number ''v1.09
                                ' Reads exactly six lines after the header. Cell 1 goes through
                                ' CBool, so it must be True, False or a number, and cell 2 is the
                                ' frequency.
                                For intCount As Integer = 1 To 6 ''v1.09
                                    Value = (CStr(reader.ReadLine()).Split(","))
                                    Temp_Mkr(intCount) = New structMkr(CInt(Value(0)), CDbl(Value(2)), CBool(Value(1)))
                                Next intCount
                            Case ReadItem._Channel   ''<V1.17 (2/2) 
                                Current_Ch = CInt(Value(1))  ''<V1.17 (2/2) 
                                'v4.01Add START
                            Case ReadItem._Measurement_Port
                                ' Name to code through the parallel arrays, for example S21
                                ' becomes 512.
                                Temp_Port = cnvMeasPort(Value(1))
                            Case ReadItem._Parameter_conversion  ''v4.01Add END 
                                ' An unknown name gives -1 here, and that value is applied as the
                                ' conversion code.
                                Temp_ZCon = CInt(cnvConv(Value(1))) ''v3.10
                            Case ReadItem._CAL_status
                                ' ON becomes 1. The calibration data is re-read from the same file
                                ' only when this value is 1.
                                Temp_CalStatus = CInt(cnvOnOff(Value(1)))
                                strReadData = Value(2)  'CAL状態(Leap) <=(V1.08)
                            Case ReadItem._CAL_Method    ''v3.10
                                ' An unknown method name gives -1.
                                Temp_CalMeth = cnvMethod(Value(1))
                            Case ReadItem._Sweep_Time
                                Temp_Sweep_Time = CSng(Value(1))
                            Case ReadItem._Electrical
                                Temp_Elc_Status = CInt(cnvOnOff(Value(1))) ''v4.07
                                Temp_Elc_DistTime = CDbl(Value(2))
                                ' The third cell is the distance flag that FileStore took from the
                                ' INI file. It is written back to the INI file when applying.
                                Temp_Elc_Dist = CBool(Value(3))     ''v4.09

                            Case ReadItem._Aperture ''v4.13Add
                                Temp_Aperture = CSng(Value(1))
                            Case ReadItem._C0_Freq ''v4.14Add
                                Temp_C0Freq = CDbl(Value(1))
                            Case ReadItem._Number_of_Freq_Segment
                                Temp_SegCounts = CInt(Value(1)) ''v1.03 intCount to Value(1)
                                ' Skips the Segment Number header row that FileStore writes after
                                ' the count. item is overwritten again at the end of the loop
                                ' body.
                                item = reader.ReadLine()
                                ' ReDim takes an upper bound, so N segments give N + 1 elements,
                                ' indices 0 to N. Only 0 to N - 1 are filled.
                                ReDim Temp_Seg(Temp_SegCounts)

                                For intCount As Integer = 0 To Temp_SegCounts - 1 ''v1.04 Temp_ptsOFtrace - 1
                                    Value = (CStr(reader.ReadLine()).Split(","))
                                    ' Cells 1 to 8 map to the segment fields by position. The
                                    ' index in cell 0 is not used, so the rows must be in segment
                                    ' order.
                                    Temp_Seg(intCount).dblFreq1 = CDbl(Value(1))
                                    Temp_Seg(intCount).dblFreq2 = CDbl(Value(2))
                                    Temp_Seg(intCount).lngFtype = CInt(Value(3))
                                    Temp_Seg(intCount).lngPntN = CInt(Value(4)) ''v4.1a3
                                    Temp_Seg(intCount).sngPow1 = CSng(Value(5))
                                    Temp_Seg(intCount).sngPow2 = CSng(Value(6))
                                    Temp_Seg(intCount).sngRbw = CSng(Value(7))
                                    Temp_Seg(intCount).sngStlTime = CSng(Value(8)) ''v4.10Add
                                Next intCount

                            Case ReadItem._Scale_Of_Trace
                                ' The seven rows are taken in the fixed order Logmag, Phase,
                                ' Linmag, Real, Imag, Delay, SWR, and the name in cell 0 is not
                                ' checked. Each row gives Ref, /div, Pos and the checkbox state.
                                Value = (CStr(reader.ReadLine()).Split(","))
                                Temp_ScaleLogmag = New structScale(CSng(Value(1)), CSng(Value(2)), CInt(Value(3)), CBool(Value(4)))

                                Value = (CStr(reader.ReadLine()).Split(","))
                                Temp_ScalePhase = New structScale(CSng(Value(1)), CSng(Value(2)), CInt(Value(3)), CBool(Value(4)))

                                Value = (CStr(reader.ReadLine()).Split(","))
                                Temp_ScaleLinmag = New structScale(CSng(Value(1)), CSng(Value(2)), CInt(Value(3)), CBool(Value(4)))

                                Value = (CStr(reader.ReadLine()).Split(","))
                                Temp_ScaleReal = New structScale(CSng(Value(1)), CSng(Value(2)), CInt(Value(3)), CBool(Value(4)))

                                Value = (CStr(reader.ReadLine()).Split(","))
                                Temp_ScaleImag = New structScale(CSng(Value(1)), CSng(Value(2)), CInt(Value(3)), CBool(Value(4)))

                                Value = (CStr(reader.ReadLine()).Split(","))
                                Temp_ScaleDelay = New structScale(CSng(Value(1)), CSng(Value(2)), CInt(Value(3)), CBool(Value(4)))

                                Value = (CStr(reader.ReadLine()).Split(","))
                                Temp_ScaleSWR = New structScale(CSng(Value(1)), CSng(Value(2)), CInt(Value(3)), CBool(Value(4)))

                            Case ReadItem._Polar  ''v1.09
                                ' Unlike the other rows, this value is applied to the form as soon
                                ' as it is read. It therefore stays changed even if a later line
                                ' fails.
                                frmMain.RdoBtn_Polar.Checked = CBool(Value(1)) ''v1.09
                            Case ReadItem._Number_of_Trace_Point
                                Temp_ptsOFtrace = CInt(Value(1))
                                ' Skips the Trace Number header row that follows the count.
                                Value = (CStr(reader.ReadLine()).Split(",")) '' 1.04
                                ' An upper bound of Temp_ptsOFtrace gives one element more than
                                ' the number of rows read. Array.Copy later copies only the first
                                ' Temp_ptsOFtrace points.
                                ReDim Temp_LogmagTrace(Temp_ptsOFtrace), Temp_PhaseTrace(Temp_ptsOFtrace), Temp_LinmagTrace(Temp_ptsOFtrace), Temp_RealTrace(Temp_ptsOFtrace), Temp_ImagTrace(Temp_ptsOFtrace), Temp_DelayTrace(Temp_ptsOFtrace), Temp_SWRTrace(Temp_ptsOFtrace)
                                Array.Clear(Temp_LogmagTrace, 0, Temp_ptsOFtrace)
                                Array.Clear(Temp_PhaseTrace, 0, Temp_ptsOFtrace)
                                Array.Clear(Temp_LinmagTrace, 0, Temp_ptsOFtrace)
                                Array.Clear(Temp_RealTrace, 0, Temp_ptsOFtrace)
                                Array.Clear(Temp_ImagTrace, 0, Temp_ptsOFtrace)
                                Array.Clear(Temp_DelayTrace, 0, Temp_ptsOFtrace)
                                Array.Clear(Temp_SWRTrace, 0, Temp_ptsOFtrace)
                                ' Cell 0 (index) and cell 1 (frequency) are not kept. Cells 2 to 8
                                ' fill the seven traces in the header's order.
                                For intCount As Integer = 0 To Temp_ptsOFtrace - 1 ''v1.04 
                                    Value = (CStr(reader.ReadLine()).Split(","))
                                    Temp_LogmagTrace(intCount) = CSng(Value(2))
                                    Temp_PhaseTrace(intCount) = CSng(Value(3))
                                    Temp_LinmagTrace(intCount) = CSng(Value(4))
                                    Temp_RealTrace(intCount) = CSng(Value(5))
                                    Temp_ImagTrace(intCount) = CSng(Value(6))
                                    Temp_DelayTrace(intCount) = CSng(Value(7))
                                    Temp_SWRTrace(intCount) = CSng(Value(8))
                                Next intCount
                        End Select
                    End With
                    item = reader.ReadLine()
                End While
            End Using
            '--------------------------------------------------------------------(v4.07 START)
            Bna(BdId).Ch = Current_Ch  ''<V1.17 (2/2) 
            Bna(BdId).SensFunc = Temp_Port
            ' Bna(BdId).Seg must already have at least Temp_SegCounts entries. Each entry is
            ' overwritten field by field, and lngFmode, which the sheet does not store, is set to
            ' 0.
            For intCount As Integer = 0 To Temp_SegCounts - 1  '' v1.05
                Bna(BdId).Seg(intCount).dblFreq1 = Temp_Seg(intCount).dblFreq1
                Bna(BdId).Seg(intCount).dblFreq2 = Temp_Seg(intCount).dblFreq2
                Bna(BdId).Seg(intCount).lngFmode = 0
                Bna(BdId).Seg(intCount).lngFtype = Temp_Seg(intCount).lngFtype
                Bna(BdId).Seg(intCount).lngPntN = Temp_Seg(intCount).lngPntN
                Bna(BdId).Seg(intCount).sngPow1 = Temp_Seg(intCount).sngPow1
                Bna(BdId).Seg(intCount).sngPow2 = Temp_Seg(intCount).sngPow2
                Bna(BdId).Seg(intCount).sngRbw = Temp_Seg(intCount).sngRbw
                Bna(BdId).Seg(intCount).sngStlTime = Temp_Seg(intCount).sngStlTime
            Next intCount
            ' SegCounts is set after the copy and mirrored into Current.SegCnt.
            Bna(BdId).SegCounts = Temp_SegCounts
            Current.SegCnt = Bna(BdId).SegCounts

            Bna(BdId).Z0 = Temp_Z0
            Bna(BdId).ZConversion = Temp_ZCon
            Bna(BdId).Cal.Method = Temp_CalMeth

            Bna(BdId).ElecLen.OnOff = Temp_Elc_Status
            Bna(BdId).ElecLen.Time = Temp_Elc_DistTime

            ' Stores the Boolean as its text, True or False, under the key FileStore reads, so the
            ' next save writes the loaded choice.
            Ini.WriteProfileString("EXECLENGTH", "DISTANCE", Temp_Elc_Dist)

            ' CInt rounds half to even: 2.5 becomes 2 and 3.5 becomes 4.
            Bna(BdId).Trc.Aperture = CInt(Temp_Aperture)
            Current.EquivalentFMHz = Temp_C0Freq
            Bna(BdId).Sweep.Time = Temp_Sweep_Time
            Bna(BdId).Sweep.OnOff = Temp_Sweep_Onoff
            ' This routine sets RecallFlg only for a sheet whose sweep is OFF, and leaves it
            ' unchanged otherwise.
            If Bna(BdId).Sweep.OnOff = 0 Then
                Bna(BdId).Sweep.RecallFlg = True
            End If
            ' A product cell containing R3760, as FileStore tests it, restores user kit 2 and port
            ' extension; anything else restores the user kit 1 values. If the sheet has no product
            ' row, Temp_Product is Nothing. This call then throws, and the Catch ends the restore.
            If Temp_Product.Contains("R3760") Then
                ' The saved names become codes again through the name arrays. A name not in its
                ' table gives -1.
                Bna(BdId).Cal.CalKitType = CInt(cnvCalKitType(Temp_CalKitType))
                Bna(BdId).Cal.CalKitConn = CInt(cnvCalKitConn(Temp_CalKitConn))
                ' Temp_ElcenPort holds the text 1 or 0 produced by cnvOnOff.
                Bna(BdId).PortExt.OnOff = CInt(Temp_ElcenPort)
                Bna(BdId).PortExt.Time_P1 = CSng(Temp_Elcentime)

                Bna(BdId).Cal.CkitUser2.op_imp = CSng(Temp_OpenZ0)
                Bna(BdId).Cal.CkitUser2.op_del = CDbl(Temp_OpenDelay)
                Bna(BdId).Cal.CkitUser2.op_loss = CDbl(Temp_OpenLoss)
                Bna(BdId).Cal.CkitUser2.dblCap_C0 = CDbl(Temp_OpenC0)
                Bna(BdId).Cal.CkitUser2.dblCap_C1 = CDbl(Temp_OpenC1)
                Bna(BdId).Cal.CkitUser2.dblCap_C2 = CDbl(Temp_OpenC2)
                Bna(BdId).Cal.CkitUser2.dblCap_C3 = CDbl(Temp_OpenC3)

                Bna(BdId).Cal.CkitUser2.sh_imp = CSng(Temp_ShortZ0)
                Bna(BdId).Cal.CkitUser2.sh_del = CDbl(Temp_ShortDelay)
                Bna(BdId).Cal.CkitUser2.sh_loss = CDbl(Temp_ShortLoss)
                Bna(BdId).Cal.CkitUser2.dblind_L0 = CDbl(Temp_ShortL0)
                Bna(BdId).Cal.CkitUser2.dblind_L1 = CDbl(Temp_ShortL1)
                Bna(BdId).Cal.CkitUser2.dblind_L2 = CDbl(Temp_ShortL2)
                Bna(BdId).Cal.CkitUser2.dblind_L3 = CDbl(Temp_ShortL3)
                Bna(BdId).Cal.CkitUser2.lo_imp = CSng(Temp_LoadZ0)
                Bna(BdId).Cal.CkitUser2.lo_del = CDbl(Temp_LoadDelay)
                Bna(BdId).Cal.CkitUser2.lo_loss = CDbl(Temp_LoadLoss)
                Bna(BdId).Cal.CkitUser2.lo_res = CDbl(Temp_LoadRes) ''v1.09AddEnd
            Else
                '--------------------------------------------------------------------------------(v1.10AddStart)
                Bna(BdId).Cal.CkitUser1.OpenParam.dblRs = sngOpenRs
                Bna(BdId).Cal.CkitUser1.OpenParam.dblLs = sngOpenLs
                Bna(BdId).Cal.CkitUser1.OpenParam.dblCp = sngOpenCp
                Bna(BdId).Cal.CkitUser1.ShortParam.dblRs = sngShortRs
                Bna(BdId).Cal.CkitUser1.ShortParam.dblLs = sngShortLs
                Bna(BdId).Cal.CkitUser1.ShortParam.dblCp = sngShortCp
                Bna(BdId).Cal.CkitUser1.LoadParam.dblRs = sngLoadRs
                Bna(BdId).Cal.CkitUser1.LoadParam.dblLs = sngLoadLs
                Bna(BdId).Cal.CkitUser1.LoadParam.dblCp = sngLoadCp
                '---------------------------------------------------------------------------------(v1.10AddEnd)
            End If
            ' Called after the kit values are assigned in either branch, pairing with GetCKit1 in
            ' FileStore.
            Bna(BdId).Cal.SetCKit1() ''<V1.17 (1/3) Move

            ' Cal.FileRead gets the same path, where FileStore had Cal.FileStore write when the
            ' status was positive.
            If Temp_CalStatus = 1 Then
                Bna(BdId).Cal.FileRead(strFilePath)
            End If
            ' OnOff is assigned only after FileRead has run.
            Bna(BdId).Cal.OnOff = Temp_CalStatus ''v1.08Mov

            ' Each trace follows the same steps: set the scale, copy the first Temp_ptsOFtrace
            ' points into Data, then set the checkbox. Data must hold at least that many points or
            ' Array.Copy throws.
            Bna(BdId).Trc.Logmag.SetScale(Temp_ScaleLogmag.Ref, Temp_ScaleLogmag.Div, Temp_ScaleLogmag.Pos)
            Array.Copy(Temp_LogmagTrace, Bna(BdId).Trc.Logmag.Data, Temp_ptsOFtrace)
            frmMain.Chk_Trc_Logmag.Checked = Temp_ScaleLogmag.active

            Bna(BdId).Trc.Phase.SetScale(Temp_ScalePhase.Ref, Temp_ScalePhase.Div, Temp_ScalePhase.Pos)
            Array.Copy(Temp_PhaseTrace, Bna(BdId).Trc.Phase.Data, Temp_ptsOFtrace)
            frmMain.Chk_Trc_Phase.Checked = Temp_ScalePhase.active

            Bna(BdId).Trc.Linmag.SetScale(Temp_ScaleLinmag.Ref, Temp_ScaleLinmag.Div, Temp_ScaleLinmag.Pos)
            Array.Copy(Temp_LinmagTrace, Bna(BdId).Trc.Linmag.Data, Temp_ptsOFtrace)
            frmMain.Chk_Trc_Linmag.Checked = Temp_ScaleLinmag.active

            Bna(BdId).Trc.UdtReal.SetScale(Temp_ScaleReal.Ref, Temp_ScaleReal.Div, Temp_ScaleReal.Pos)
            Array.Copy(Temp_RealTrace, Bna(BdId).Trc.UdtReal.Data, Temp_ptsOFtrace)
            frmMain.Chk_Trc_Real.Checked = Temp_ScaleReal.active

            Bna(BdId).Trc.UdtImag.SetScale(Temp_ScaleImag.Ref, Temp_ScaleImag.Div, Temp_ScaleImag.Pos)
            Array.Copy(Temp_ImagTrace, Bna(BdId).Trc.UdtImag.Data, Temp_ptsOFtrace)
            frmMain.Chk_Trc_Imag.Checked = Temp_ScaleImag.active

            Bna(BdId).Trc.GrpDelay.SetScale(Temp_ScaleDelay.Ref, Temp_ScaleDelay.Div, Temp_ScaleDelay.Pos)
            Array.Copy(Temp_DelayTrace, Bna(BdId).Trc.GrpDelay.Data, Temp_ptsOFtrace)
            frmMain.Chk_Trc_Delay.Checked = Temp_ScaleDelay.active

            Bna(BdId).Trc.Swr.SetScale(Temp_ScaleSWR.Ref, Temp_ScaleSWR.Div, Temp_ScaleSWR.Pos)
            Array.Copy(Temp_SWRTrace, Bna(BdId).Trc.Swr.Data, Temp_ptsOFtrace)
            frmMain.Chk_Trc_SWR.Checked = Temp_ScaleSWR.active
            Dim w_ctl() As CheckBox
            ' Chk_Mkr1 appears twice so that index n holds Chk_MkrN, matching Temp_Mkr indices 1
            ' to 6. Index 0 is not used.
            w_ctl = {frmMain.Chk_Mkr1, frmMain.Chk_Mkr1, frmMain.Chk_Mkr2, frmMain.Chk_Mkr3, frmMain.Chk_Mkr4, frmMain.Chk_Mkr5, frmMain.Chk_Mkr6}
            ' Ends as the highest-numbered enabled marker, or -1 when no marker is enabled.
            Dim recentActive As Integer = -1
            For intCount As Integer = 1 To 6 ''v1.09
                ' An unchecked marker only has its checkbox cleared. Its Current.Mkr entry,
                ' including the frequency, is left as it was.
                w_ctl(intCount).Checked = Temp_Mkr(intCount).active
                If w_ctl(intCount).Checked() Then
                    Current.MkrSetActive(intCount, w_ctl(intCount).Checked)
                    Current.Mkr(intCount).Freq = Temp_Mkr(intCount).freq
                    recentActive = intCount
                End If
            Next intCount
            If Not recentActive = -1 Then
                ' Activating the highest enabled marker again makes it the last one MkrSetActive
                ' receives before MkrActiveNum is read for the underline. For example, with
                ' markers 2 and 5 enabled, 5 is set last.
                Current.MkrSetActive(recentActive, w_ctl(recentActive).Checked)
                frmMain.SetUnderLineMkr(Current.MkrActiveNum)
            End If
            '--------------------------------------------------------------------(v4.07 END)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "FILE READ ERROR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Integer to text: zero gives OFF, and any other value, negatives included, gives ON.
    ''' </summary>
    Private Function cnvOnOff(ByVal value As Integer) As String  ''v1.09
        If value = 0 Then
            Return "OFF"
        Else
            Return "ON"
        End If
    End Function

    ''' <summary>
    ''' Text to flag: ON in any letter case gives 1 and everything else gives 0. The integer comes
    ''' back as the text 1 or 0, so callers wrap the result in CInt.
    ''' </summary>
    Private Function cnvOnOff(ByVal value As String) As String  ''v1.09
        Return If(value.ToUpper.Equals("ON"), 1, 0)
    End Function

    ''' <summary>
    ''' Boolean overload, used for the Part Sweep checkbox and the sweep flag. False gives OFF and
    ''' True gives ON.
    ''' </summary>
    Private Function cnvOnOff(ByVal value As Boolean) As String  '        v4.03
        If value = False Then
            Return "OFF"
        Else
            Return "ON"
        End If
    End Function

    ''' <summary>
    ''' ON in any letter case gives True, and anything else gives False.
    ''' </summary>
    Private Function cnvOnOffbln(ByVal value As String) As Boolean  ''v1.10
        Return value.ToUpper.Equals("ON")
    End Function

    ''' <summary>
    ''' Indexes aryConv. A value outside 0 to 5 throws, which ends a save in FileStore's Catch.
    ''' </summary>
    Private Function cnvConv(ByVal value As Integer) As String  ''v3.10
        Return aryConv(value)
    End Function

    ''' <summary>
    ''' Returns the position of the exact name in aryConv as text, or -1 when the name is absent.
    ''' </summary>
    Private Function cnvConv(ByVal value As String) As String  ''v3.10
        Return Array.IndexOf(aryConv, value)
    End Function

    ''' <summary>
    ''' Indexes aryCalKit, 0 to 3. A value outside that range throws.
    ''' </summary>
    Private Function cnvCalKitType(ByVal value As Integer) As String  ''v4.13 V4.06
        Return aryCalKit(value)
    End Function

    ''' <summary>
    ''' Returns the position of the exact name in aryCalKit as text, or -1 when the name is absent.
    ''' </summary>
    Private Function cnvCalKitType(ByVal value As String) As String  ''v4.13 V4.06
        Return Array.IndexOf(aryCalKit, value)
    End Function

    ''' <summary>
    ''' Indexes aryConn, where 0 is Female and 1 is Male. Any other value throws.
    ''' </summary>
    Private Function cnvCalKitConn(ByVal value As Integer) As String   ''v1.10
        Return aryConn(value)
    End Function

    ''' <summary>
    ''' Returns the position of the exact name in aryConn as text, or -1 when the name is absent.
    ''' </summary>
    Private Function cnvCalKitConn(ByVal value As String) As String   ''v1.10
        Return Array.IndexOf(aryConn, value)
    End Function

    Private Function cnvMeasPort(ByVal value As String) As Integer  'v4.01Add
        ' Position n in aryPort pairs with position n in aryPortCode, e.g. S11 with 256. A name not in
        ' aryPort gives index -1 and throws IndexOutOfRangeException.
        Return aryPortCode(Array.IndexOf(aryPort, value))
    End Function

    Private Function cnvMeasPort(ByVal value As Integer) As String
        ' A SensFunc value not in aryPortCode gives index -1 and throws, which ends the save in the
        ' FileStore Catch.
        Return aryPort(Array.IndexOf(aryPortCode, value))
    End Function

    ''' <summary>
    ''' Indexes aryMethod, 0 to 2. A value outside that range throws.
    ''' </summary>
    Private Function cnvMethod(ByVal value As Integer) As String   ''v3.10 ''V1.10
        Return aryMethod(value)
    End Function

    ''' <summary>
    ''' Returns the position of the exact name in aryMethod, or -1 when the name is absent.
    ''' </summary>
    Private Function cnvMethod(ByVal value As String) As Integer   ''v3.10
        Return Array.IndexOf(aryMethod, value)
    End Function
End Module
