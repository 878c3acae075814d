' Wraps a native network-analyzer library (bis.dll) and a drive-level calculation library
' (dld.dll) in one class that holds a session handle and mirrors part of the instrument's state on
' the host. Open must run first: it obtains the handle, creates the nested helper objects, reads
' the active channel into the shared Lcl_Ch, and caches the segment table, total point count,
' frequency table and identity. Most properties query or set the instrument on every access, and
' changing Ch reloads the cached tables through QryBnaSettings. Each nested helper gets the owning
' instance and works through its handle and caches. Sweep.Status pulls traces after a sweep and
' derives the SWR, group delay and admittance traces that Fetch analyzes; Cal saves and restores
' calibration data and segment tables in a binary file.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.Threading
Imports System.Runtime
Imports System.IO

Public Class ClsBNA

    ''' <summary>
    ''' BisCalcTranImpType
    ''' </summary>
    Public Enum mcrZConvMode As Integer
        ''' <summary>
        ''' ZConversion clamps assigned values into 0..5. Sweep.Status fills CnvG/CnvB only for the
        ''' YTRANS, YREFL, ZREFL and ZTRANS members; for OFF and 1DS those traces are left as they
        ''' were.
        ''' </summary>
        BIS_CONV_OFF = 0
        BIS_CONV_ZTRANS = 1
        BIS_CONV_YTRANS = 2
        BIS_CONV_ZREFL = 3
        BIS_CONV_YREFL = 4
        BIS_CONV_1DS = 5
    End Enum

    ''' <summary>
    ''' Passed as the kit-type argument of BisSensCorrCkitType through Cal.CalKitType.
    ''' </summary>
    Public Enum mcrCalKitType As Integer
        BIS_DONTCARE = 0
        BIS_USERDEFINE = 1
        BIS_35MM = 2
        BIS_35MM_RS = 3
    End Enum

    Public Enum mcrOnOff As Integer
        BIS_OFF = 0
        BIS_ON = 1
    End Enum

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Enum mcrCalMethod As Integer
        BIS_CAL_NORM = 0
        BIS_CAL_TRANS = 1
        BIS_CAL_1PORT = 2
    End Enum

    ''' <summary>
    ''' BisSensCorrAcquire
    ''' </summary>
    Public Enum mcrCalAcquire As Integer
        ''' <summary>
        ''' ACQ1, ACQ2 and ACQ3 are separate bits (1, 2, 4). ExeOpen, ExeShort and ExeLoad OR them
        ''' into the channel's flags, so all three give 1 Or 2 Or 4 = 7 = ACQ_ALL, the exact value
        ''' ExeDone requires before saving. DONE (8) is another bit, and the code uses 15 (7 Or 8)
        ''' to mark a finished calibration.
        ''' </summary>
        BIS_CAL_UNACQ = 0
        BIS_CAL_ACQ1 = 1
        BIS_CAL_ACQ2 = 2
        BIS_CAL_ACQ3 = 4
        BIS_CAL_ACQ_ALL = 7
        BIS_CAL_DONE = 8
    End Enum

    ''' <summary>
    ''' BisSensFunc
    ''' </summary>
    Public Enum mcrSensFuncMeasPort As Integer
        ''' <summary>
        ''' The SensFunc setter accepts only these five codes. ElecLength passes the cached code as
        ''' its function argument.
        ''' </summary>
        BIS_MEAS_R = 0
        BIS_MEAS_A = 1
        BIS_MEAS_AR = 16
        BIS_MEAS_S11 = 256
        BIS_MEAS_S21 = 512
    End Enum

    ''' <summary>
    ''' BisSourSweTime
    ''' </summary>
    Public Enum mcrSweepTimeStatus As Integer
        ''' <summary>
        ''' Sweep.Time chooses AUTO when the requested time is 0 and MANUAL for any other value.
        ''' </summary>
        BIS_SWEEP_MANUAL = 0
        BIS_SWEEP_AUTO = 1
    End Enum

    ''' <summary>
    ''' BisSensCorrCkitType
    ''' </summary>
    Public Enum mcrCalConnector As Integer
        BIS_FEMALE = 0
        BIS_MALE = 1
    End Enum

    Public Enum mcrPort As Integer
        ''' <summary>
        ''' Port numbers start at 1. The calibration-kit and port-extension calls in this class pass
        ''' port 1 only.
        ''' </summary>
        BIS_PORT1 = 1
        BIS_PORT2 = 2
    End Enum

    Public Enum mcrTrace As Integer
        ''' <summary>
        ''' The codes address channel 1. Lcl_trcNum adds 1024 for each channel above 1, so LOGMAG
        ''' (&amp;H40 = 64) on channel 3 becomes 64 + 2 * 1024 = 2112.
        ''' </summary>
        BIS_TRAC1_RAW_RE = &HD0
        BIS_TRAC1_RAW_IM = &HD1
        BIS_TRAC1_DAT_RE = &H90
        BIS_TRAC1_DAT_IM = &H91
        BIS_TRAC1_UDT_RE = &H20
        BIS_TRAC1_UDT_IM = &H21
        BIS_TRAC1_LOGMAG = &H40
        BIS_TRAC1_LINMAG = &H41
        BIS_TRAC1_PHASE = &H50
        BIS_TRAC1_CAL1 = &H100
        BIS_TRAC1_CAL2 = &H101
        BIS_TRAC1_CAL3 = &H102
    End Enum

    Public Enum mcrFreqType As Integer
        BIS_FREQ_STRSTP = 0
        BIS_FREQ_CNTSPN = 1
    End Enum

    ''' <summary>
    ''' mcrFreqMode
    ''' </summary>
    Public Enum mcrFreqMode As Integer
        BIS_FREQ_LIN = 0
        BIS_FREQ_LOG = 1
    End Enum

    Public Structure StructCkitUserParam
        Dim dblRs As Double
        Dim dblLs As Double
        Dim dblCp As Double
    End Structure

    ''' <summary>
    ''' Holds the three triples that GetCKit1 reads and SetCKit1 writes, one per calibration
    ''' standard.
    ''' </summary>
    Public Structure StructCkitUserParam1
        Dim OpenParam As StructCkitUserParam
        Dim ShortParam As StructCkitUserParam
        Dim LoadParam As StructCkitUserParam
    End Structure


    ''' <summary>
    ''' BisOpenPacket    
    ''' </summary>
    ''' <param name="strIp">IP address</param>
    ''' <param name="strBD">BNA number: default "0"</param>
    ''' <param name="lngID">BNA Handle</param>
    Public Declare Function BisOpenPacket Lib "bis.dll" Alias _
    "BisOpenPacket" (ByVal strIP As String, ByVal strBD As String, ByRef lngID As Integer) As Integer

    ''' <summary>
    ''' BisClosePacket
    ''' </summary>
    ''' <param name="lngID">BNA Handle</param>
    Public Declare Function BisClosePacket Lib "bis.dll" Alias _
    "BisClosePacket" (ByVal lngID As Integer) As Integer

    ''' <summary>
    ''' BisGetIP
    ''' </summary>
    Public Declare Function BisGetIP Lib "bis.dll" _
        Alias "BisGetIP" (ByVal strCmpName As String, ByRef lngIpAddr As Integer) As Integer

    ''' <summary>
    ''' BisGetIpStr
    ''' </summary>
    Public Declare Function BisGetIpStr Lib "bis.dll" _
        Alias "BisGetIpStr" (ByVal strCmpName As String, <MarshalAs(UnmanagedType.LPStr)> ByRef strIpAddr As String) As Integer

    ''' <summary>
    ''' Called by Sweep.Abort, which also raises Lcl_Abort so the next Status poll reports the sweep
    ''' as ended.
    ''' </summary>
    Public Declare Function BisAbor Lib "bis.dll" _
        Alias "BisAbor" (ByVal lngPID As Integer) As Integer

    ''' <summary>
    ''' BisCalibrateSettings
    ''' </summary>
    Public Declare Function BisCalcTranImpCimp Lib "bis.dll" _
    Alias "BisCalcTranImpCimp" (ByVal lngPID As Integer, ByVal dblZ0 As Double) As Integer

    ''' <summary>
    ''' BisCalibrateSettings
    ''' </summary>
    Public Declare Function QryCalcTranImpCimp Lib "bis.dll" _
    Alias "QryCalcTranImpCimp" (ByVal lngPID As Integer, ByRef dblZ0 As Double) As Integer

    ''' <summary>
    ''' BisCalibrateSettings
    ''' </summary>
    Public Declare Function BisCalcTranImpType Lib "bis.dll" _
    Alias "BisCalcTranImpType" (ByVal lngPID As Integer, ByVal lngType As Integer) As Integer

    ''' <summary>
    ''' BisCalibrateSettings
    ''' </summary>
    Public Declare Function QryCalcTranImpType Lib "bis.dll" _
    Alias "QryCalcTranImpType" (ByVal lngPID As Integer, ByRef lngType As Integer) As Integer

    ''' <summary>
    ''' BisDataFetch
    ''' </summary>
    Public Declare Function QryFetcFreq Lib "bis.dll" _
        Alias "QryFetcFreq" (ByVal lngPID As Integer, ByVal lngCh As Integer, ByVal lngPntN As Integer, ByRef dblFreq As Double) As Integer

    ''' <summary>
    ''' BisDataFetch
    ''' </summary>
    Public Declare Function QryFetcPoin Lib "bis.dll" _
        Alias "QryFetcPoin" (ByVal lngPID As Integer, ByVal lngCh As Integer, ByVal dblFreq As Double, ByRef lngPntN As Integer) As Integer

    ''' <summary>
    ''' BisDataFetch
    ''' </summary>
    Public Declare Function QryFetcMax Lib "bis.dll" _
        Alias "QryFetcMax" (ByVal lngPID As Integer, ByVal lngTr As Integer, ByVal lngStrPnt As Integer, ByVal lngStpPnt As Integer, ByRef dblMaxV As Double, ByRef dblMaxF As Double, ByRef lngMaxP As Integer) As Integer

    ''' <summary>
    ''' BisDataFetch
    ''' </summary>
    Public Declare Function QryFetcMin Lib "bis.dll" _
    Alias "QryFetcMin" (ByVal lngPID As Integer, ByVal lngTr As Integer, ByVal lngStrPnt As Integer, ByVal lngStpPnt As Integer, ByRef dblMaxV As Double, ByRef dblMaxF As Double, ByRef lngMaxP As Integer) As Integer

    ''' <summary>
    ''' BisDataFetch
    ''' </summary>
    Public Declare Function QryFetcTarg Lib "bis.dll" _
        Alias "QryFetcTarg" (ByVal lngPID As Integer, ByVal lngTr As Integer, ByVal lngStrPnt As Integer, ByVal lngStpPnt As Integer, ByVal dblTgt As Double, ByRef dblFreq As Double, ByRef lngPleft As Integer, ByRef lngPright As Integer) As Integer

    ''' <summary>
    ''' BisDataFetch
    ''' </summary>
    Public Declare Function QryFetcVal Lib "bis.dll" _
        Alias "QryFetcVal" (ByVal lngPID As Integer, ByVal lngTr As Integer, ByVal lngPntN As Integer, ByRef dblValue As Double) As Integer

    ''' <summary>
    ''' BisDataFetch
    ''' </summary>
    Public Declare Function QryFetcCval Lib "bis.dll" _
        Alias "QryFetcCval" (ByVal lngPID As Integer, ByVal lngTr As Integer, ByVal dblFreq As Double, ByRef dblValue As Double) As Integer

    ''' <summary>
    ''' BisDataFetch
    ''' </summary>
    Public Declare Function QryFetcFL Lib "bis.dll" _
        Alias "QryFetcFL" (ByVal lngPID As Integer, ByVal lngCh As Integer, ByVal lngStrPnt As Integer, ByVal lngStpPnt As Integer, ByVal dblCL As Double, ByVal dblFL As Double, ByVal dblCL_AnyVal As Double, ByVal dblFL_AnyVal As Double, ByRef dblTarget_FL As Double) As Integer


    ''' <summary>
    ''' BisContReset
    ''' </summary>
    Public Declare Function BisInitCont Lib "bis.dll" _
    Alias "BisInitCont" (ByVal lngPID As Integer, ByVal lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisContReset
    ''' </summary>
    Public Declare Function QryInitCont Lib "bis.dll" _
    Alias "QryInitCont" (ByVal lngPID As Integer, ByRef lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisStdMeasStartReset
    ''' </summary>
    Public Declare Function BisInitImm Lib "bis.dll" _
    Alias "BisInitImm" (ByVal lngPID As Integer) As Integer

    ''' <summary>
    ''' BisStdMeasStartReset
    ''' </summary>
    Public Declare Function BisInitImmPart Lib "bis.dll" _
    Alias "BisInitImmPart" (ByVal lngPID As Integer, ByVal lngStrPnt As Integer, ByVal lngStpPnt As Integer) As Integer

    ''' <summary>
    ''' BisStdMeasStartReset
    ''' </summary>
    Public Declare Function BisInitWai Lib "bis.dll" _
    Alias "BisInitWai" (ByVal lngPID As Integer) As Integer

    ''' <summary>
    ''' BisMeasureSettings
    ''' </summary>
    Public Declare Function BisMeasAct Lib "bis.dll" _
    Alias "BisMeasAct" (ByVal lngPID As Integer, ByVal lngCh As Integer) As Integer

    ''' <summary>
    ''' BisMeasureSettings
    ''' </summary>
    Public Declare Function QryMeasAct Lib "bis.dll" _
    Alias "QryMeasAct" (ByVal lngPID As Integer, ByRef lngCh As Integer) As Integer

    ''' <summary>
    ''' BisPioOut
    ''' </summary>
    Public Declare Function BisPioOut Lib "bis.dll" _
    Alias "BisPioOut" (ByVal lngPID As Integer, ByVal lngData As Integer) As Integer

    ''' <summary>
    ''' BisPioOut
    ''' </summary>
    Public Declare Function QryPioIn Lib "bis.dll" _
    Alias "QryPioIn" (ByVal lngPID As Integer, ByRef lngData As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrCollMeth Lib "bis.dll" _
        Alias "BisSensCorrCollMeth" (ByVal lngPID As Integer, ByVal lngCalMeth As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrCollMeth Lib "bis.dll" _
        Alias "QrySensCorrCollMeth" (ByVal lngPID As Integer, ByRef lngCalMeth As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrColl Lib "bis.dll" _
    Alias "BisSensCorrColl" (ByVal lngPID As Integer, ByVal lngAcqId As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrCollSave Lib "bis.dll" _
        Alias "BisSensCorrCollSave" (ByVal lngPID As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrCollDel Lib "bis.dll" _
        Alias "BisSensCorrCollDel" (ByVal lngPID As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrCsetStat Lib "bis.dll" _
        Alias "BisSensCorrCsetStat" (ByVal lngPID As Integer, ByVal lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrCsetStat Lib "bis.dll" _
    Alias "QrySensCorrCsetStat" (ByVal lngPID As Integer, ByRef lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrCkitDefOpen Lib "bis.dll" _
    Alias "BisSensCorrCkitDefOpen" (ByVal lngPID As Integer, ByVal dblRs As Double, ByVal dblLs As Double, ByVal dblCp As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrCkitDefOpen Lib "bis.dll" _
    Alias "QrySensCorrCkitDefOpen" (ByVal lngPID As Integer, ByRef dblRs As Double, ByRef dblLs As Double, ByRef dblCp As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrCkitDefShor Lib "bis.dll" _
    Alias "BisSensCorrCkitDefShor" (ByVal lngPID As Integer, ByVal dblRs As Double, ByVal dblLs As Double, ByVal dblCp As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrCkitDefShor Lib "bis.dll" _
    Alias "QrySensCorrCkitDefShor" (ByVal lngPID As Integer, ByRef dblRs As Double, ByRef dblLs As Double, ByRef dblCp As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrCkitDefLoad Lib "bis.dll" _
    Alias "BisSensCorrCkitDefLoad" (ByVal lngPID As Integer, ByVal dblRs As Double, ByVal dblLs As Double, ByVal dblCp As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrCkitDefLoad Lib "bis.dll" _
        Alias "QrySensCorrCkitDefLoad" (ByVal lngPID As Integer, ByRef dblRs As Double, ByRef dblLs As Double, ByRef dblCp As Double) As Integer

    ''' <summary>
    ''' Called by the SensFunc setter only when the new code differs from the cached Lcl_MeasPort.
    ''' </summary>
    Public Declare Function BisSensFunc Lib "bis.dll" _
        Alias "BisSensFunc" (ByVal lngPID As Integer, ByVal lngFunc As Integer) As Integer

    Public Declare Function QrySensFunc Lib "bis.dll" _
    Alias "QrySensFunc" (ByVal lngPID As Integer, ByRef lngFunc As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrCkitUser Lib "bis.dll" _
    Alias "BisSensCorrCkitUser" (ByVal lngPID As Integer, ByVal lngPort As Integer, ByRef UsrCKit As CkitUser, ByVal lngSize As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrCkitUser Lib "bis.dll" _
    Alias "QrySensCorrCkitUser" (ByVal lngPID As Integer, ByVal lngPort As Integer, ByRef UsrCKit As CkitUser) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrCkitType Lib "bis.dll" _
        Alias "BisSensCorrCkitType" (ByVal lngPID As Integer, ByVal lngPort As Integer, ByVal lngConnector As Integer, ByVal lngCkitType As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrCkitType Lib "bis.dll" _
    Alias "QrySensCorrCkitType" (ByVal lngPID As Integer, ByVal lngPort As Integer, ByRef lngConnector As Integer, ByRef lngCkitType As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrPortExtStat Lib "bis.dll" _
    Alias "BisSensCorrPortExtStat" (ByVal lngPID As Integer, ByVal lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrPortExtStat Lib "bis.dll" _
    Alias "QrySensCorrPortExtStat" (ByVal lngPID As Integer, ByRef lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrPortExtTime Lib "bis.dll" _
    Alias "BisSensCorrPortExtTime" (ByVal lngPID As Integer, ByVal lngPort As Integer, ByVal dblTime As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrPortExtTime Lib "bis.dll" _
    Alias "QrySensCorrPortExtTime" (ByVal lngPID As Integer, ByVal lngPort As Integer, ByRef dblTime As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrPortExtDist Lib "bis.dll" _
    Alias "BisSensCorrPortExtDist" (ByVal lngPID As Integer, ByVal lngPort As Integer, ByVal dblDist As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrPortExtDist Lib "bis.dll" _
    Alias "QrySensCorrPortExtDist" (ByVal lngPID As Integer, ByVal lngPort As Integer, ByRef dblDist As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrEdelStat Lib "bis.dll" _
    Alias "BisSensCorrEdelStat" (ByVal lngPID As Integer, ByVal lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrEdelStat Lib "bis.dll" _
    Alias "QrySensCorrEdelStat" (ByVal lngPID As Integer, ByRef lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrEdelTime Lib "bis.dll" _
    Alias "BisSensCorrEdelTime" (ByVal lngPID As Integer, ByVal lngFunc As Integer, ByVal dblTime As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrEdelTime Lib "bis.dll" _
    Alias "QrySensCorrEdelTime" (ByVal lngPID As Integer, ByVal lngFunc As Integer, ByRef dblTime As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrEdelDist Lib "bis.dll" _
    Alias "BisSensCorrEdelDist" (ByVal lngPID As Integer, ByVal lngFunc As Integer, ByVal dblDist As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrEdelDist Lib "bis.dll" _
    Alias "QrySensCorrEdelDist" (ByVal lngPID As Integer, ByVal lngFunc As Integer, ByRef dblDist As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrOffsStat Lib "bis.dll" _
    Alias "BisSensCorrOffsStat" (ByVal lngPID As Integer, ByVal lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrOffsStat Lib "bis.dll" _
    Alias "QrySensCorrOffsStat" (ByVal lngPID As Integer, ByRef lngOnoff As Integer) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrOffsPhas Lib "bis.dll" _
    Alias "BisSensCorrOffsPhas" (ByVal lngPID As Integer, ByVal lngFunc As Integer, ByVal dblDeg As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrOffsPhas Lib "bis.dll" _
    Alias "QrySensCorrOffsPhas" (ByVal lngPID As Integer, ByVal lngFunc As Integer, ByRef dblDeg As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrSlopPhas Lib "bis.dll" _
    Alias "BisSensCorrSlopPhas" (ByVal lngPID As Integer, ByVal lngFunc As Integer, ByVal dblDeg As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrSlopPhas Lib "bis.dll" _
    Alias "QrySensCorrSlopPhas" (ByVal lngPID As Integer, ByVal lngFunc As Integer, ByRef dblDeg As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function BisSensCorrRVelCoax Lib "bis.dll" _
    Alias "BisSensCorrRVelCoax" (ByVal lngPID As Integer, ByVal dblVf As Double) As Integer

    ''' <summary>
    ''' BisSensCorrCollMeth
    ''' </summary>
    Public Declare Function QrySensCorrRVelCoax Lib "bis.dll" _
        Alias "QrySensCorrRVelCoax" (ByVal lngPID As Integer, ByRef dblVf As Double) As Integer

    ''' <summary>
    ''' Receives the first element of a SourSeg array and a byte size. SegCounts passes
    ''' Marshal.SizeOf(SourSeg) times the segment count, so the size sets how many consecutive
    ''' entries from Seg(0) are sent.
    ''' </summary>
    Public Declare Function BisSourSeg Lib "bis.dll" _
    Alias "BisSourSeg" (ByVal lngPID As Integer, ByRef Stim As SourSeg, ByVal lngSize As Integer) As Integer

    ''' <summary>
    ''' Called with Seg(0) or ForCalSeg(0) as the destination. Both arrays have CnstMaxPoint + 1
    ''' entries.
    ''' </summary>
    Public Declare Function QrySourSeg Lib "bis.dll" _
        Alias "QrySourSeg" (ByVal lngPID As Integer, ByRef Stim As SourSeg) As Integer

    ''' <summary>
    ''' Stores straight into Lcl_SegCt when called from Open, QryBnaSettings or the SegCounts
    ''' getter.
    ''' </summary>
    Public Declare Function QrySourSegCoun Lib "bis.dll" _
    Alias "QrySourSegCoun" (ByVal lngPID As Integer, ByRef lngNum As Integer) As Integer

    ''' <summary>
    ''' The first argument is the auto/manual mode from mcrSweepTimeStatus; the second is the sweep
    ''' time.
    ''' </summary>
    Public Declare Function BisSourSweTime Lib "bis.dll" _
    Alias "BisSourSweTime" (ByVal lngPID As Integer, ByVal lngOnoff As Integer, ByVal dblStime As Double) As Integer

    Public Declare Function QrySourSweTime Lib "bis.dll" _
        Alias "QrySourSweTime" (ByVal lngPID As Integer, ByRef lngOnoff As Integer, ByRef dblStime As Double) As Integer

    ''' <summary>
    ''' Fills Trc.FreqTbl from element 0. Fetch uses that table for every point-to-frequency
    ''' conversion.
    ''' </summary>
    Public Declare Function QrySourFreqTab Lib "bis.dll" _
    Alias "QrySourFreqTab" (ByVal lngPID As Integer, ByVal lngCh As Integer, ByRef dblFreq As Double) As Integer

    Public Declare Function QrySourPowTab Lib "bis.dll" _
    Alias "QrySourPowTab" (ByVal lngPID As Integer, ByVal lngCh As Integer, ByRef fltPow As Single) As Integer

    ''' <summary>
    ''' The segment table has one byte per point, so SetCalSegTbl passes the point count as the
    ''' size.
    ''' </summary>
    Public Declare Function BisSourSegTab Lib "bis.dll" _
    Alias "BisSourSegTab" (ByVal lngPID As Integer, ByVal lngCh As Integer, ByRef byteSeg As Byte, ByVal lngSize As Integer) As Integer

    Public Declare Function QrySourSegTab Lib "bis.dll" _
    Alias "QrySourSegTab" (ByVal lngPID As Integer, ByVal lngCh As Integer, ByRef byteSeg As Byte) As Integer

    Public Declare Function QryStatOper Lib "bis.dll" _
        Alias "QryStatOper" (ByVal lngPID As Integer, ByRef lngStat As Integer) As Integer

    ''' <summary>
    ''' Returns the end-point count and the total point count. Open and QryBnaSettings store the
    ''' total as Lcl_SegAllPoint; Sweep.Status treats the two counts differing as a sweep still
    ''' running.
    ''' </summary>
    Public Declare Function QryStatSweCoun Lib "bis.dll" _
      Alias "QryStatSweCoun" (ByVal lngPID As Integer, ByRef lngEndP As Integer, ByRef lngTotP As Integer) As Integer

    Public Declare Function QryStatThermo Lib "bis.dll" _
        Alias "QryStatThermo" (ByVal lngPID As Integer, ByRef sngTemp As Single) As Integer

    Public Declare Function BisSystPres Lib "bis.dll" _
        Alias "BisSystPres" (ByVal lngPID As Integer) As Integer

    Public Declare Function QrySystErr Lib "bis.dll" _
        Alias "QrySystErr" (ByVal lngPID As Integer, ByRef lngNo As Integer) As Integer

    ''' <summary>
    ''' The reply is marshaled as an ANSI string into a caller-supplied buffer. Open pre-sizes that
    ''' buffer with spaces before the call.
    ''' </summary>
    Public Declare Function QrySystIden Lib "bis.dll" _
        Alias "QrySystIden" (ByVal lngPID As Integer, <MarshalAs(UnmanagedType.LPStr)> ByRef strIdn As String) As Integer

    ''' <summary>
    ''' lngSize is in bytes. SetCalData passes 4 * 2 * points because each point is an interleaved
    ''' Single pair.
    ''' </summary>
    Public Declare Function BisTracData Lib "bis.dll" _
        Alias "BisTracData" (ByVal lngPID As Integer, ByVal lngTr As Integer, ByVal lngStrP As Integer, ByVal lngStpP As Integer, ByRef fltBuff As Single, ByVal lngSize As Integer) As Integer

    ''' <summary>
    ''' Writes points StrP..StpP into a Single array starting at the element passed, so the array
    ''' must hold at least as many values as the trace returns for that range.
    ''' </summary>
    Public Declare Function QryTracData Lib "bis.dll" _
        Alias "QryTracData" (ByVal lngPID As Integer, ByVal lngTr As Integer, ByVal lngStrP As Integer, ByVal lngStpP As Integer, ByRef fltBuff As Single) As Integer

    Public Declare Function BisTrigSour Lib "bis.dll" _
        Alias "BisTrigSour" (ByVal lngPID As Integer, ByVal lngTrig As Integer, ByVal lngPattern As Integer) As Integer

    Public Declare Function QryTrigSour Lib "bis.dll" _
        Alias "QryTrigSour" (ByVal lngPID As Integer, ByRef lngTrig As Integer, ByRef lngPattern As Integer) As Integer

    ''' <summary>
    ''' DldCalc
    ''' </summary>
    Public Declare Function DldCalc Lib "dld.dll" _
    (ByVal dldPoint As Integer, _
     ByVal cfreq As Double, _
     ByVal dldF1 As Double, _
     ByVal dldF2 As Double, _
     ByRef re As Single, _
     ByRef im As Single, _
     ByRef CI As Single, _
     ByRef Dfreq As Single) As Integer


    ''' <summary>
    ''' Source Segment Struct
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=4)> _
    Public Structure SourSeg
        ''' <summary>
        ''' With Pack:=4 the fields take 8 + 8 + 7 * 4 = 44 bytes with no padding, so writing three
        ''' segments through SegCounts sends 132 bytes.
        ''' </summary>
        Dim dblFreq1 As Double 'STIM.d_freq1
        Dim dblFreq2 As Double 'STIM.d_freq2
        Dim lngFtype As Integer 'STIM.l_ftype
        Dim lngFmode As Integer 'STIM.l_fmode
        Dim lngPntN As Integer 'STIM.l_pntn
        Dim sngRbw As Single
        Dim sngPow1 As Single
        Dim sngPow2 As Single
        Dim sngStlTime As Single
    End Structure

    ''' <summary>
    ''' Valid channel numbers for the Ch setter are 1..4.
    ''' </summary>
    Private Const CnstNumOfCh As Integer = 4
    ''' <summary>
    ''' Equals 3201. Arrays declared with this bound have 3202 entries, and the calibration buffers
    ''' declared with twice the bound hold 6403 Singles, enough for 3201 interleaved real/imaginary
    ''' pairs.
    ''' </summary>
    Private Const CnstMaxPoint As Integer = 3200% + 1%
    ''' <summary>
    ''' Shared by all instances and read directly by the nested classes and StructTrace. It selects
    ''' the trace-code offset in Lcl_trcNum and the per-channel scale slot, so a channel change on
    ''' one instance affects every instance.
    ''' </summary>
    Private Shared Lcl_Ch As Integer

    ''' <summary>
    ''' -1 marks a count not yet read; Open, QryBnaSettings and the SegCounts getter overwrite it.
    ''' </summary>
    Private Lcl_SegCt As Integer = -1
    Private Lcl_MeasPort As Integer = -1
    ''' <summary>
    ''' Total sweep points, set only by Open and QryBnaSettings. It bounds the trace reads in
    ''' Sweep.Status and the searches in Fetch.
    ''' </summary>
    Private Lcl_SegAllPoint As Integer = -1
    ''' <summary>
    ''' Session handle filled by BisOpenPacket and passed to every native call. It stays 0 until
    ''' Open succeeds, and Close acts only when it is positive.
    ''' </summary>
    Private Lcl_lngPID As Integer
    ''' <summary>
    ''' Set by Sweep.Abort and cleared by the next Sweep.Status call, which then reports the sweep
    ''' as ended once.
    ''' </summary>
    Private Lcl_Abort As Boolean = False

    Private lockobject As Object '---> for lock


    ''' <summary>
    ''' User Defined Calibration Kit Type Definition
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=4)> _
    Public Structure CkitUser
        ''' <summary>
        ''' Sequential with Pack:=4, the 18 Double fields make 144 bytes. SetCKit1 passes that size
        ''' to BisSensCorrCkitUser.
        ''' </summary>
        Dim dblCap_C0 As Double '(1.0)             ' female open capacitance (F)
        Dim dblCap_C1 As Double '(0.1)             ' female open capacitance (F/Hz)
        Dim dblCap_C2 As Double '(0.0001)          ' female open capacitance (F/Hz)
        Dim dblCap_C3 As Double '(0.00002)         ' female open capacitance (F/Hz)
        Dim op_del As Double '(0.0)            ' open standard delay (sec)
        Dim op_loss As Double '(0.0)           ' open standard loss (Ohm/sec)
        Dim op_imp As Double '(0.0)            ' open standard characteristic impedance
        Dim dblind_L0 As Double '(0.0)             ' female short inductance (H)
        Dim dblind_L1 As Double '(0.0)             ' female short inductance (H/Hz)
        Dim dblind_L2 As Double '(0.0)             ' female short inductance (H/Hz)
        Dim dblind_L3 As Double '(0.0)             ' female short inductance (H/Hz)
        Dim sh_del As Double '(0.0)            ' short standard delay (sec)
        Dim sh_loss As Double '(0.0)           ' short standard loss (Ohm/sec)
        Dim sh_imp As Double '(0.0)            ' short standard characteristic impedance (Ohm)
        Dim lo_res As Double '(50.0)           ' load standard resistance (Ohm)
        Dim lo_del As Double '(0.0)            ' load standard delay (sec)
        Dim lo_loss As Double '(0.0)           ' load standard loss (Ohm/sec)
        Dim lo_imp As Double '(0.0)            ' load standard characteristic impedance (Ohm)
    End Structure

    ''' <summary>
    ''' Maps a channel-1 trace code to the active channel's code. With Lcl_Ch = 2, CAL1 (&amp;H100 =
    ''' 256) becomes 256 + 1024 = 1280.
    ''' </summary>
    Private Shared Function Lcl_trcNum(ByVal trcCode As Integer) As Integer
        Return trcCode + 1024 * (Lcl_Ch - 1)
    End Function

    ''' <summary>
    ''' Host copy of the instrument's segment list. SegCounts sends entries from index 0, and
    ''' QryBnaSettings clears and refills the array.
    ''' </summary>
    Public Seg(CnstMaxPoint) As SourSeg
    ''' <summary>
    ''' Parsed identity reply. Its default indexer turns version strings into comparable numbers for
    ''' the feature checks in this class.
    ''' </summary>
    Public IdenInfo As StructIdent
    Public Trc As clsTrace
    Public Sweep As clsSweep
    Public Fetch As ClsFetch
    Public Cal As ClsCalibration
    Public Dld As ClsDLD
    Public ElecLen As ClsElecLength
    Public PortExt As ClsPortExten

    ''' <summary>
    ''' The address may be a numeric IP literal or a name; a name is resolved through BisGetIpStr.
    ''' The helper objects exist only after this runs, so other members would hit Nothing before
    ''' Open. A positive code from BisOpenPacket is returned at once. Otherwise the result is the
    ''' status of the last query, since each call overwrites er.
    ''' </summary>
    Public Function Open(ByVal ipadrs As String, ByVal bnaNo As Integer)
        Dim sweEnd As Integer
        Dim er As Integer
        Dim wk_str(80) As Byte
        Dim Identx As String

        Dim clientIPaddress As System.Net.IPAddress = Nothing
        Dim Ipadr As String
        '---> for lock
        lockobject = New Object()

        ' A string that parses as an address is passed through as written; anything else goes to
        ' the native resolver.
        If (System.Net.IPAddress.TryParse(ipadrs, clientIPaddress)) Then
            Ipadr = ipadrs
        Else
            ' The reply is written into a buffer of wk_str's length (81 characters).
            Ipadr = Space(wk_str.Length)
            er = BisGetIpStr(ipadrs, Ipadr)
        End If

        ' The helpers are built before the connection attempt, so they exist even when opening
        ' fails and Open returns early. Each one except Trc receives Me for access to the handle
        ' and caches.
        Trc = New clsTrace()
        Sweep = New clsSweep(Me)
        Cal = New ClsCalibration(Me)
        Fetch = New ClsFetch(Me)
        Dld = New ClsDLD(Me)
        ElecLen = New ClsElecLength(Me)
        PortExt = New ClsPortExten(Me)

        Try
            Dim strBNA As String = bnaNo.ToString()

            er = BisOpenPacket(Ipadr, strBNA, Lcl_lngPID)

            ' Only positive codes stop the sequence; zero and negative codes let the queries
            ' continue.
            If 0 < er Then Return er

            ' The identity reply also needs a pre-sized buffer because the LPStr parameter is
            ' written by the native side.
            Identx = Space(wk_str.Length)
            er = QrySystIden(Lcl_lngPID, Identx)
            ' GetVersionInfo resolves "bis.dll" against the current directory and throws if the
            ' file is missing; that exception ends in the Catch below.
            IdenInfo = New StructIdent(Identx, FileVersionInfo.GetVersionInfo("bis.dll"))

            ' The active channel must be in Lcl_Ch before the channel-dependent frequency and
            ' segment-table queries that follow.
            er = QryMeasAct(Lcl_lngPID, Lcl_Ch)

            er = QrySourSeg(Lcl_lngPID, Seg(0))

            er = QrySourSegCoun(Lcl_lngPID, Lcl_SegCt)

            ' Only the total point count is kept; the end-point count is discarded here.
            er = QryStatSweCoun(Lcl_lngPID, sweEnd, Lcl_SegAllPoint)

            er = QrySourFreqTab(Lcl_lngPID, Lcl_Ch, Trc.FreqTbl(0))

            ' Cnv_Str2Dec turns "E04" into 504, so the segment-info table is read only when the
            ' reported version is greater. A version of "E09" (509) qualifies.
            If IdenInfo("E04") < IdenInfo(IdenInfo.BnaVersion) Then
                er = QrySourSegTab(Lcl_lngPID, Lcl_Ch, Cal.ForCalSegInfoTbl(0))
            End If
            ' Publishes the segment count and the first segment's resolution bandwidth to
            ' MdlMain.Current for the rest of the program.
            MdlMain.Current.SegCnt = Lcl_SegCt
            MdlMain.Current.IfRbw = Seg(0).sngRbw

        Catch ex As Exception
            ' Any exception while opening or querying, including a missing native library or
            ' version file, shows a message and makes Open return -1.
            MsgBox("Unable to connect to NACServer or missing Bis.DLL file.")
            Return -1
        End Try

        Return er
    End Function

    ''' <summary>
    ''' Needs a reply with at least four comma-separated fields, because the four identity
    ''' properties read indices 0 to 3 directly.
    ''' </summary>
    Public Structure StructIdent
        Private ReadOnly strdata() As String
        Private ReadOnly vi As FileVersionInfo
        Public Sub New(ByVal idn As String, ByVal _vi As FileVersionInfo)
            strdata = idn.Split(",")
            vi = _vi
            Console.WriteLine("DLL File Version:{0}", vi.FileVersion)
            Console.WriteLine("DLL File MajorPart:{0}", vi.FileMajorPart)
            Console.WriteLine("DLL File MinorPart:{0}", vi.FileMinorPart)
            Console.WriteLine("DLL File PrivatePart:{0}", vi.FilePrivatePart)
            Console.WriteLine("DLL File BuildPart:{0}", vi.FileBuildPart)
            Console.WriteLine("DLL File Description:{0}", vi.FileDescription)
        End Sub

        Public ReadOnly Property BnaCorp As String
            Get
                Return strdata(0)
            End Get
        End Property
        Public ReadOnly Property BnaProduct As String
            Get
                Return strdata(1)
            End Get
        End Property
        Public ReadOnly Property BnaSirial As String
            Get
                Return strdata(2)
            End Get
        End Property
        Public ReadOnly Property BnaVersion As String
            Get
                Return strdata(3)
            End Get
        End Property
        ''' <summary>
        ''' Converts a BNA string to numerical value    
        ''' ex:   "E09"  -> 509 
        ''' </summary>
        Default Public ReadOnly Property Cnv_Str2Dec(ByVal str As String) As Integer
            Get
                ' Maps the first letter to A=1, B=2 and so on, multiplies by 100, and adds the
                ' next two characters as a decimal number. "E04" gives 5 * 100 + 4 = 504 and "P90"
                ' gives 16 * 100 + 90 = 1690. Characters after the third are ignored. Fewer than
                ' three characters, or non-digits in positions 2 and 3, make Substring or
                ' Convert.ToInt32 throw.
                Dim Chr As String = str.ToUpper.Substring(0, 1)
                Dim num As Integer = Convert.ToInt32(str.Substring(1, 2))
                Return (Asc(Chr) - 65 + 1) * 100 + num
            End Get
        End Property

        Public ReadOnly Property DllFileVersion As String
            Get
                Return vi.FileVersion
            End Get
        End Property
        Public ReadOnly Property DllFileDescription As String
            Get
                Return vi.FileDescription
            End Get
        End Property
    End Structure


    ''' <summary>
    ''' Closes the session only when a handle was obtained; exceptions from the native call become a
    ''' message box.
    ''' </summary>
    Public Sub Close()
        Try
            If 0 < Lcl_lngPID Then BisClosePacket(Lcl_lngPID)
        Catch ex As Exception
            MsgBox("Error")
        End Try
    End Sub


    ''' <summary>
    ''' Reloads every cached setting after a channel change, segment write or preset. Seg is cleared
    ''' first so entries past the new segment count do not keep old values.
    ''' </summary>
    Private Sub QryBnaSettings()
        Array.Clear(Me.Seg, 0, Me.Seg.Length)
        QryMeasAct(Lcl_lngPID, Lcl_Ch)
        QrySourSeg(Lcl_lngPID, Me.Seg(0))
        QrySourSegCoun(Lcl_lngPID, Lcl_SegCt)
        QryStatSweCoun(Lcl_lngPID, 0, Lcl_SegAllPoint)
        QrySourFreqTab(Lcl_lngPID, Lcl_Ch, Trc.FreqTbl(0))
        QrySourPowTab(Lcl_lngPID, Lcl_Ch, Trc.PowrTbl(0))
        ' Unlike Open, this refresh reads the segment-info table only for versions strictly
        ' between 504 ("E04") and 1690 ("P90").
        If IdenInfo("E04") < IdenInfo(IdenInfo.BnaVersion) And IdenInfo(IdenInfo.BnaVersion) < IdenInfo("P90") Then
            QrySourSegTab(Lcl_lngPID, Lcl_Ch, Cal.ForCalSegInfoTbl(0))
        End If
        ' Also refreshes the calibration-kit parameters, because they can differ between channels.
        Cal.GetCKit1()
    End Sub

    ''' <summary>
    ''' Values outside 1..4 are ignored without error. A valid value activates that channel on the
    ''' instrument and then reloads all cached tables for it.
    ''' </summary>
    Public Property Ch() As Integer
        Get
            Return Lcl_Ch
        End Get
        Set(ByVal Value As Integer)
            If (1 <= Value And Value <= CnstNumOfCh) Then
                Lcl_Ch = Value
                BisMeasAct(Lcl_lngPID, Lcl_Ch)
                QryBnaSettings()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Get or Set the BNA's value of char. impedance.
    ''' </summary>
    Public Property Z0() As Single
        Get
            ' The instrument returns a Double; the property narrows it to Single. The status code
            ' is not checked.
            Dim dbl As Double
            Dim chk As Integer = QryCalcTranImpCimp(Lcl_lngPID, dbl)
            Return dbl
        End Get
        Set(ByVal value As Single)
            BisCalcTranImpCimp(Lcl_lngPID, value)
        End Set
    End Property

    Public Property ZConversion() As Integer
        Get
            Dim mde As Integer
            Dim chk As Integer = QryCalcTranImpType(Lcl_lngPID, mde)
            Return mde
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range values are clamped rather than rejected: 9 is sent as 5 (1DS) and -2 as
            ' 0 (OFF).
            If value < mcrZConvMode.BIS_CONV_OFF Then
                value = mcrZConvMode.BIS_CONV_OFF
            ElseIf mcrZConvMode.BIS_CONV_1DS < value Then
                value = mcrZConvMode.BIS_CONV_1DS
            End If
            BisCalcTranImpType(Lcl_lngPID, value)
        End Set
    End Property

    ''' <summary>
    ''' Reading also refreshes the cached Lcl_MeasPort. ElecLength.Time and Dist use that cache as
    ''' their function argument, so reading SensFunc keeps them pointed at the current measurement.
    ''' </summary>
    Public Property SensFunc() As Integer
        Get
            Dim port As Integer
            Dim chk As Integer = QrySensFunc(Lcl_lngPID, port)
            If Lcl_MeasPort <> port Then Lcl_MeasPort = port
            Return Lcl_MeasPort
        End Get
        Set(ByVal value As Integer)
            ' Writes only when the value differs from the cache and is one of the five
            ' mcrSensFuncMeasPort codes. A value of 16 is accepted and 3 is ignored. Because the
            ' cache starts at -1, the first valid assignment is always sent.
            If (Lcl_MeasPort <> value AndAlso ((value = mcrSensFuncMeasPort.BIS_MEAS_A) Or (value = mcrSensFuncMeasPort.BIS_MEAS_R) Or (value = mcrSensFuncMeasPort.BIS_MEAS_AR) Or (value = mcrSensFuncMeasPort.BIS_MEAS_S11) Or (value = mcrSensFuncMeasPort.BIS_MEAS_S21))) Then
                Lcl_MeasPort = value
                BisSensFunc(Lcl_lngPID, Lcl_MeasPort)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter asks the instrument each time. The setter sends the first Value entries of Seg
    ''' (44 bytes each), reloads everything, and restores the continuous-sweep state saved
    ''' beforehand.
    ''' </summary>
    Public Property SegCounts() As Integer
        Get
            Dim chk As Long
            chk = QrySourSegCoun(Lcl_lngPID, Lcl_SegCt)
            Return Lcl_SegCt
        End Get
        Set(ByVal Value As Integer)
            Try
                Dim x As Integer = Me.Sweep.OnOff
                BisSourSeg(Lcl_lngPID, Seg(0), Marshal.SizeOf(Of SourSeg)(Seg(0)) * (Value))
                QryBnaSettings()
                ' Restoring the sweep state through Sweep.OnOff also clears Sweep.RecallFlg.
                Me.Sweep.OnOff = x
            Catch e As Exception
                '   A Error was thrown calling BisSourSeg  
                System.Console.WriteLine(e.Message)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns the cached total point count without querying; it changes only when Open or
    ''' QryBnaSettings runs.
    ''' </summary>
    Public ReadOnly Property SegPoints() As Integer
        Get
            Return Lcl_SegAllPoint
        End Get
    End Property

    ''' <summary>
    ''' Order matters: the instrument preset comes first so the reload reads the preset values. Then
    ''' the channel's acquisition flags are cleared and the LogMag and Phase scales reset.
    ''' </summary>
    Public Sub Preset()

        BisSystPres(Lcl_lngPID)

        Array.Clear(Me.Seg, 0, Me.Seg.Length)

        QryBnaSettings()
        Cal.Preset()
        Trc.preset()

    End Sub

    ''' <summary>
    ''' Returns whatever the native call left in tmp; the status code is not checked.
    ''' </summary>
    Public ReadOnly Property Thermometer() As Single
        Get
            Dim tmp As Single
            Dim chk As Integer = QryStatThermo(Lcl_lngPID, tmp)
            Return tmp
        End Get
    End Property

    Public Property PIO() As Integer
        Get
            Dim tmp As Integer
            Dim chk As Integer = QryPioIn(Lcl_lngPID, tmp)
            Return tmp
        End Get
        Set(ByVal Value As Integer)
            Try
                BisPioOut(Lcl_lngPID, Value)
            Catch e As Exception
                '   A Error was thrown calling BisPioOut.  
                System.Console.WriteLine(e.Message)
            End Try
        End Set
    End Property

    Public ReadOnly Property ConstTrcMaxPoint() As Integer
        Get
            Return CnstMaxPoint
        End Get
    End Property


    ''' <summary>
    ''' Calibration
    ''' </summary>
    Public Class ClsCalibration
        ''' <summary>
        ''' Calibration control for the active channel. It tracks acquired standards per channel and
        ''' keeps a snapshot (ForCal*) of segments, segment table and calibration traces taken at
        ''' calibration or file-load time. FileStore/FileRead and ClsDLD.CopySettingSonditionsToCh
        ''' use that snapshot.
        ''' </summary>
        Private ReadOnly bna As ClsBNA
        ''' <summary>
        ''' Five entries indexed directly by channel number 1..4, holding mcrCalAcquire bit flags.
        ''' Index 0 is not used by the shown code.
        ''' </summary>
        Private ReadOnly Acquire_Status(CnstNumOfCh) As Integer
        Public CkitUser1 As StructCkitUserParam1
        Public CkitUser2 As CkitUser
        Public ForCalSegPoints As Integer
        Public ForCalSegCounts As Integer
        ''' <summary>
        ''' Segment list captured when calibration finished or when a file was loaded. It can differ
        ''' from bna.Seg after later segment changes.
        ''' </summary>
        Public ForCalSeg(CnstMaxPoint) As SourSeg
        ''' <summary>
        ''' One byte per point, filled by QrySourSegTab or from a file; CopySettingSonditionsToCh
        ''' slices it by point offset.
        ''' </summary>
        Public ForCalSegInfoTbl(CnstMaxPoint) As Byte
        ''' <summary>
        ''' Interleaved real/imaginary Singles, two per point, for the three calibration traces
        ''' CAL1..CAL3.
        ''' </summary>
        Public ForCalBuf1(CnstMaxPoint * 2) As Single
        Public ForCalBuf2(CnstMaxPoint * 2) As Single
        Public ForCalBuf3(CnstMaxPoint * 2) As Single
        ''' <summary>
        ''' -1 until getCalSegTbl records the point count; FileStore uses the live point count while
        ''' it is negative.
        ''' </summary>
        Private CalPoints As Long = -1

        Public Sub Preset()
            Array.Clear(Acquire_Status, 0, Acquire_Status.Length)
        End Sub

        Public Sub New(ByVal p As ClsBNA)
            bna = p
        End Sub

        ''' <summary>
        ''' Reads port 1 only and returns the kit type; the connector value is discarded.
        ''' </summary>
        Public Property CalKitType() As Integer
            Get
                Dim conn As Integer
                Dim kit As Integer
                QrySensCorrCkitType(bna.Lcl_lngPID, 1, conn, kit)
                Return kit
            End Get
            Set(ByVal value As Integer)
                Dim conn As Long = 0
                Dim kit As Long = 0
                ' Writes only when the product field contains a specific model string. The current
                ' connector is read first so only the kit type changes.
                If bna.IdenInfo.BnaProduct.Contains("R3760") Then
                    Dim chk As Integer = QrySensCorrCkitType(bna.Lcl_lngPID, 1, conn, kit)
                    BisSensCorrCkitType(bna.Lcl_lngPID, 1, conn, value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns 0 for products without the model string, because no query is made for them.
        ''' </summary>
        Public Property CalKitConn() As Integer
            Get
                Dim conn As Integer = 0
                Dim kit As Integer = 0
                If bna.IdenInfo.BnaProduct.Contains("R3760") Then
                    QrySensCorrCkitType(bna.Lcl_lngPID, 1, conn, kit)
                End If
                Return conn
            End Get
            Set(ByVal value As Integer)
                Dim conn As Integer
                Dim kit As Integer
                If bna.IdenInfo.BnaProduct.Contains("R3760") Then
                    QrySensCorrCkitType(bna.Lcl_lngPID, 1, conn, kit)
                    BisSensCorrCkitType(bna.Lcl_lngPID, 1, value, kit)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reading has a side effect on the channel's flags: when correction is on, they are reset
        ''' to 0 and then set to 1 if the method is 0 (normalize).
        ''' </summary>
        Public Property OnOff() As Integer
            Get
                Dim stat As Integer
                QrySensCorrCsetStat(bna.Lcl_lngPID, stat)
                Dim meth As Integer
                If 0 < stat Then
                    Acquire_Status(bna.Ch) = 0
                    QrySensCorrCollMeth(bna.Lcl_lngPID, meth)
                    If meth = 0 Then
                        Acquire_Status(bna.Ch) = 1
                    ElseIf Acquire_Status(bna.Ch) = 8 Then
                        Acquire_Status(bna.Ch) = Acquire_Status(bna.Ch) Or 7
                    End If
                End If
                Return stat
            End Get
            Set(ByVal value As Integer)
                BisSensCorrCsetStat(bna.Lcl_lngPID, value)
            End Set
        End Property

        Public ReadOnly Property Acqure() As Integer
            Get
                Return Acquire_Status(bna.Ch)
            End Get
        End Property

        Public Function Status() As Integer
            Dim st As String = Nothing
            Return Status(st)
        End Function

        ''' <summary>
        ''' Maps correction state 1, 2 and 4 to "Cor", "C?" and "C!" and anything else to "". When
        ''' the state is positive, it overrides the flags set by OnOff: 1 for normalize, 15 (all
        ''' standards plus DONE) for other methods.
        ''' </summary>
        Public Function Status(ByRef st As String) As Integer
            Dim stat As Integer = OnOff
            Select Case stat
                Case 1
                    st = "Cor"
                Case 2
                    st = "C?"
                Case 4
                    st = "C!"
                Case Else
                    st = ""
            End Select
            If 0 < stat Then
                If Method = 0 Then
                    Acquire_Status(bna.Ch) = 1
                Else
                    Acquire_Status(bna.Ch) = 15
                End If
            End If
            Return stat
        End Function

        Public Property Method() As Integer
            Get
                Dim meth As Integer
                QrySensCorrCollMeth(bna.Lcl_lngPID, meth)
                Return meth
            End Get
            Set(ByVal value As Integer)
                BisSensCorrCollMeth(bna.Lcl_lngPID, value)
            End Set
        End Property

        ''' <summary>
        ''' Indexes a three-name array with the raw method code, so a code outside 0..2 throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public ReadOnly Property MethodStr() As String
            Get
                Dim meth As Integer
                QrySensCorrCollMeth(bna.Lcl_lngPID, meth)
                Dim names() As String = {"Norm", "Trans", "1 Port"}
                Return names(meth)
            End Get
        End Property

        ''' <summary>
        ''' Correction is switched off before the stored calibration is deleted, then the channel's
        ''' flags are cleared.
        ''' </summary>
        Public Function Delete() As Integer
            OnOff = 0
            Dim ret As Integer = BisSensCorrCollDel(bna.Lcl_lngPID)
            Acquire_Status(bna.Ch) = 0
            Return ret
        End Function

        ''' <summary>
        ''' BisInitWai blocks until the acquisition ends; the ACQ1 bit is set whatever status it
        ''' returns. ExeShort and ExeLoad follow the same pattern with standards 1 and 2.
        ''' </summary>
        Public Function ExeOpen() As Integer
            BisSensCorrColl(bna.Lcl_lngPID, 0)
            Dim ret As Integer = BisInitWai(bna.Lcl_lngPID)
            Acquire_Status(bna.Ch) = Acquire_Status(bna.Ch) Or mcrCalAcquire.BIS_CAL_ACQ1
            Return ret
        End Function

        Public Function ExeShort() As Integer
            BisSensCorrColl(bna.Lcl_lngPID, 1)
            Dim ret As Integer = BisInitWai(bna.Lcl_lngPID)
            Acquire_Status(bna.Ch) = Acquire_Status(bna.Ch) Or mcrCalAcquire.BIS_CAL_ACQ2
            Return ret
        End Function

        Public Function ExeLoad() As Integer
            BisSensCorrColl(bna.Lcl_lngPID, 2)
            Dim ret As Integer = BisInitWai(bna.Lcl_lngPID)
            Acquire_Status(bna.Ch) = Acquire_Status(bna.Ch) Or mcrCalAcquire.BIS_CAL_ACQ3
            Return ret
        End Function

        ''' <summary>
        ''' Saves only when the flags equal exactly 7. After ExeOpen and ExeShort alone the flags
        ''' are 3, nothing is saved, and 0 is returned. On success the flags become 15, and the
        ''' segment snapshot and the three calibration traces are read back into the ForCal*
        ''' buffers.
        ''' </summary>
        Public Function ExeDone() As Integer
            Dim ret As Integer
            If Acquire_Status(bna.Ch) = mcrCalAcquire.BIS_CAL_ACQ_ALL Then
                ret = BisSensCorrCollSave(bna.Lcl_lngPID)
                Acquire_Status(bna.Ch) = 15
                ret = CInt(getCalSegTbl())
                bna.Cal.GetCalData(ForCalBuf1, ForCalBuf2, ForCalBuf3, CInt(CalPoints))
            End If
            Return ret
        End Function

        ''' <summary>
        ''' One-standard variant: acquires standard 0, takes the segment snapshot, and reads back
        ''' only CAL1.
        ''' </summary>
        Public Function ExeNormalize() As Integer
            ExeOpen()
            Acquire_Status(bna.Ch) = Acquire_Status(bna.Ch) Or mcrCalAcquire.BIS_CAL_ACQ1
            Dim ret As Integer = CInt(getCalSegTbl())
            bna.Cal.GetCalData(ForCalBuf1, CInt(CalPoints))
            Return ret
        End Function

        ''' <summary>
        ''' Builds the snapshot from bna.SegPoints (cached) and bna.SegCounts (queried now). It
        ''' reads the segment list into ForCalSeg and, for versions above 504, the segment-info
        ''' table, then records the point count in CalPoints.
        ''' </summary>
        Private Function getCalSegTbl()
            ForCalSegPoints = bna.SegPoints
            ForCalSegCounts = bna.SegCounts
            Dim ret As Integer = QrySourSeg(bna.Lcl_lngPID, ForCalSeg(0))
            If bna.IdenInfo("E04") < bna.IdenInfo(bna.IdenInfo.BnaVersion) Then
                ret = QrySourSegTab(bna.Lcl_lngPID, Lcl_Ch, ForCalSegInfoTbl(0))
            End If
            CalPoints = bna.Lcl_SegAllPoint
            Return ret
        End Function

        ''' <summary>
        ''' Reads the open, short and load triples into CkitUser1, and the full user-kit structure
        ''' only for products with the model string. The result is the status of the last call made.
        ''' </summary>
        Public Function GetCKit1() As Integer
            Dim ret As Integer = QrySensCorrCkitDefOpen(bna.Lcl_lngPID, CkitUser1.OpenParam.dblRs, CkitUser1.OpenParam.dblLs, CkitUser1.OpenParam.dblCp)
            ret = QrySensCorrCkitDefShor(bna.Lcl_lngPID, CkitUser1.ShortParam.dblRs, CkitUser1.ShortParam.dblLs, CkitUser1.ShortParam.dblCp)
            ret = QrySensCorrCkitDefLoad(bna.Lcl_lngPID, CkitUser1.LoadParam.dblRs, CkitUser1.LoadParam.dblLs, CkitUser1.LoadParam.dblCp)
            If bna.IdenInfo.BnaProduct.Contains("R3760") Then
                ret = QrySensCorrCkitUser(bna.Lcl_lngPID, 1, bna.Cal.CkitUser2)
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Writes in the same order as GetCKit1 reads; the user-kit structure is sent with its
        ''' 144-byte marshaled size.
        ''' </summary>
        Public Function SetCKit1() As Integer
            Dim ret As Integer
            Dim prm As StructCkitUserParam1 = CkitUser1
            ret = BisSensCorrCkitDefOpen(bna.Lcl_lngPID, prm.OpenParam.dblRs, prm.OpenParam.dblLs, prm.OpenParam.dblCp)
            ret = BisSensCorrCkitDefShor(bna.Lcl_lngPID, prm.ShortParam.dblRs, prm.ShortParam.dblLs, prm.ShortParam.dblCp)
            ret = BisSensCorrCkitDefLoad(bna.Lcl_lngPID, prm.LoadParam.dblRs, prm.LoadParam.dblLs, prm.LoadParam.dblCp)
            If bna.IdenInfo.BnaProduct.Contains("R3760") Then
                ret = BisSensCorrCkitUser(bna.Lcl_lngPID, 1, bna.Cal.CkitUser2, Marshal.SizeOf(Of CkitUser)(bna.Cal.CkitUser2))
            End If
            Return ret
        End Function

        Public Function SetCalData(ByVal cal1() As Single, ByVal wk_po As Integer) As Integer
            Dim ret As Integer
            Dim tr1 As Integer = Lcl_trcNum(mcrTrace.BIS_TRAC1_CAL1)
            ' Two Singles per point: 201 points give 4 * 2 * 201 = 1608 bytes, written to points
            ' 0..200 of the active channel's CAL1 trace.
            Dim size As Integer = Marshal.SizeOf(GetType(Single)) * 2 * wk_po
            BisTracData(bna.Lcl_lngPID, tr1, 0, wk_po - 1, cal1(0), size)
            Acquire_Status(bna.Ch) = 0
            Return ret
        End Function

        Public Function SetCalData(ByVal cal1() As Single, ByVal cal2() As Single, ByVal cal3() As Single, ByVal wk_po As Integer) As Integer
            Dim ret As Integer
            Dim tr1 As Integer = Lcl_trcNum(mcrTrace.BIS_TRAC1_CAL1)
            Dim tr2 As Integer = Lcl_trcNum(mcrTrace.BIS_TRAC1_CAL2)
            Dim tr3 As Integer = Lcl_trcNum(mcrTrace.BIS_TRAC1_CAL3)
            Dim size As Integer = Marshal.SizeOf(GetType(Single)) * 2 * wk_po
            BisTracData(bna.Lcl_lngPID, tr1, 0, wk_po - 1, cal1(0), size)
            BisTracData(bna.Lcl_lngPID, tr2, 0, wk_po - 1, cal2(0), size)
            BisTracData(bna.Lcl_lngPID, tr3, 0, wk_po - 1, cal3(0), size)
            Acquire_Status(bna.Ch) = 0
            Return ret
        End Function

        ''' <summary>
        ''' The point count doubles as the byte count, because the table holds one byte per point.
        ''' </summary>
        Public Function SetCalSegTbl(ByVal segTbl() As Byte, ByVal wk_po As Integer) As Integer
            BisSourSegTab(bna.Lcl_lngPID, Lcl_Ch, segTbl(0), wk_po)
            Dim ret As Integer
            Return ret
        End Function

        Public Function GetCalData(ByRef cal1() As Single, ByVal wk_po As Integer) As Integer
            Dim ret As Integer
            Dim tr1 As Integer = Lcl_trcNum(mcrTrace.BIS_TRAC1_CAL1)
            ' Clears the first 6402 elements, so the array must have at least that many. The
            ' ForCal buffers and the file buffers have 6403.
            Array.Clear(cal1, 0, 6402)
            QryTracData(bna.Lcl_lngPID, tr1, 0, wk_po - 1, cal1(0))
            Return ret
        End Function

        Public Function GetCalData(ByRef cal1() As Single, ByRef cal2() As Single, ByRef cal3() As Single, ByVal wk_po As Integer) As Integer
            Dim ret As Integer
            Dim tr1 As Integer = Lcl_trcNum(mcrTrace.BIS_TRAC1_CAL1)
            Dim tr2 As Integer = Lcl_trcNum(mcrTrace.BIS_TRAC1_CAL2)
            Dim tr3 As Integer = Lcl_trcNum(mcrTrace.BIS_TRAC1_CAL3)
            Array.Clear(cal1, 0, 6402)
            Array.Clear(cal2, 0, 6402)
            Array.Clear(cal3, 0, 6402)
            QryTracData(bna.Lcl_lngPID, tr1, 0, wk_po - 1, cal1(0))
            QryTracData(bna.Lcl_lngPID, tr2, 0, wk_po - 1, cal2(0))
            QryTracData(bna.Lcl_lngPID, tr3, 0, wk_po - 1, cal3(0))
            Return ret
        End Function

        ''' <summary>
        ''' Writes to a file with the same directory and base name but the ".bin" extension, so
        ''' "cal\a.cal" becomes "cal\a.bin". The layout is length-prefixed strings, header integers,
        ''' per-segment records, interleaved calibration triples and an optional segment-table tail.
        ''' FileRead must read these items in exactly this order.
        ''' </summary>
        Public Function FileStore(ByVal fname As String)
            Dim binName As String = Path.GetDirectoryName(fname) & "\" & Path.GetFileNameWithoutExtension(fname) & ".bin"
            Try
                Dim segCnt As Integer = bna.SegCounts
                ' Uses the live point count until a calibration snapshot exists, and the snapshot
                ' count after that.
                Dim points As Integer = If(CalPoints < 0, bna.Lcl_SegAllPoint, ForCalSegPoints)
                Dim meth As Integer = bna.Cal.Method
                ' Status() also refreshes the channel's acquisition flags as a side effect.
                Dim stat As Integer = bna.Cal.Status()
                Dim stamp As String = DateTime.Now.ToString("yyyyMMdd_HHmmss")
                Dim fmtVer As String = "1.0"
                Dim product As String = bna.IdenInfo.BnaProduct
                Dim version As String = bna.IdenInfo.BnaVersion
                ' FileMode.Create replaces an existing file of the same name.
                Using bw As New BinaryWriter(New FileStream(binName, FileMode.Create))
                    bw.Write("Mirodex")
                    bw.Write(stamp)
                    bw.Write(fmtVer)
                    bw.Write(bna.IdenInfo.BnaProduct)
                    bw.Write(bna.IdenInfo.BnaVersion)
                    bw.Write(meth)
                    bw.Write(stat)
                    bw.Write(points)
                    bw.Write(segCnt)
                    Dim buf1() As Single, buf2() As Single, buf3() As Single
                    ' Each segment record is two Doubles, two Integers and four Singles (40
                    ' bytes), taken from the live bna.Seg list.
                    For i As Integer = 0 To segCnt - 1
                        bw.Write(bna.Seg(i).dblFreq1)
                        bw.Write(bna.Seg(i).dblFreq2)
                        bw.Write(bna.Seg(i).lngFtype)
                        bw.Write(bna.Seg(i).lngPntN)
                        bw.Write(bna.Seg(i).sngPow1)
                        bw.Write(bna.Seg(i).sngPow2)
                        bw.Write(bna.Seg(i).sngRbw)
                        bw.Write(bna.Seg(i).sngStlTime)
                    Next
                    buf1 = New Single(6402) {}
                    buf2 = New Single(6402) {}
                    buf3 = New Single(6402) {}
                    ' The calibration traces are read fresh from the instrument rather than from
                    ' the ForCal buffers.
                    If meth = 0 Then
                        bna.Cal.GetCalData(buf1, points)
                    Else
                        bna.Cal.GetCalData(buf1, buf2, buf3, points)
                    End If
                    ' Values are written per index as a buf1/buf2/buf3 triple, so two points give
                    ' 4 iterations of 12 bytes.
                    For i As Integer = 0 To points * 2 - 1
                        bw.Write(buf1(i))
                        bw.Write(buf2(i))
                        bw.Write(buf3(i))
                    Next
                    ' The tail is written when the instrument's own version is above 504; FileRead
                    ' checks the version stored in the file.
                    If bna.IdenInfo("E04") < bna.IdenInfo(version) Then
                        Dim segTbl(CnstMaxPoint) As Byte
                        Array.Copy(bna.Cal.ForCalSegInfoTbl, segTbl, points)
                        For i As Integer = 0 To points - 1
                            bw.Write(segTbl(i))
                        Next
                    End If
                End Using
            Catch ex As Exception
                ' Any exception is reported with a message; the function returns 0 either way.
                MessageBox.Show("File data mismatch.", "FILE WRITE ERROR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End Try
            Return 0
        End Function

        ''' <summary>
        ''' Reads the same ".bin" name FileStore derives. It loads calibration into the instrument
        ''' and the ForCal snapshot, but not into bna.Seg. It returns -1 only on a product mismatch
        ''' and 0 otherwise, including after errors.
        ''' </summary>
        Public Function FileRead(ByVal fname As String) As Integer
            Dim binName As String = Path.GetDirectoryName(fname) & "\" & Path.GetFileNameWithoutExtension(fname) & ".bin"
            Try
                Dim meth As Integer = bna.Cal.Method
                bna.Cal.Status()
                Dim segCnt As Integer = bna.SegCounts
                Dim points As Integer = 0
                Dim segs(CnstMaxPoint) As SourSeg
                Dim product As String = Nothing
                Dim version As String = Nothing
                Using br As New BinaryReader(File.Open(binName, FileMode.Open))
                    ' The signature check ignores case; a mismatch throws into the Catch below.
                    If Not br.ReadString().ToUpper().Equals("MIRODEX") Then
                        Throw New Exception("File format is different.")
                    End If
                    ' Skips the timestamp and the format version strings.
                    br.ReadString()
                    br.ReadString()
                    product = br.ReadString()
                    ' The connected product field must contain the stored product string, compared
                    ' without case; otherwise nothing is loaded.
                    If Not bna.IdenInfo.BnaProduct.ToUpper().Contains(product.ToUpper()) Then
                        MessageBox.Show("Not data for this product.", "FILE READ ERROR", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        Return -1
                    End If
                    version = br.ReadString()
                    ' The method stored in the file replaces the live method; it decides whether
                    ' one or three traces are written back.
                    meth = br.ReadInt32()
                    br.ReadInt32()
                    points = br.ReadInt32()
                    ' Point and segment counts are checked against 0..3201 before they are used as
                    ' loop bounds over fixed-size arrays.
                    If points < 0 OrElse CnstMaxPoint < points Then
                        Throw New Exception("File format is different.")
                    End If
                    segCnt = br.ReadInt32()
                    If segCnt < 0 OrElse CnstMaxPoint < segCnt Then
                        Throw New Exception("File format is different.")
                    End If
                    ForCalSegPoints = points
                    ForCalSegCounts = segCnt
                    Dim buf1() As Single, buf2() As Single, buf3() As Single
                    For i As Integer = 0 To segCnt - 1
                        segs(i).dblFreq1 = br.ReadDouble()
                        segs(i).dblFreq2 = br.ReadDouble()
                        segs(i).lngFtype = br.ReadInt32()
                        segs(i).lngPntN = br.ReadInt32()
                        segs(i).sngPow1 = br.ReadSingle()
                        segs(i).sngPow2 = br.ReadSingle()
                        segs(i).sngRbw = br.ReadSingle()
                        segs(i).sngStlTime = br.ReadSingle()
                    Next
                    ' Loaded segments go only into the ForCalSeg snapshot; the instrument's
                    ' segment list is not changed here.
                    Array.Copy(segs, bna.Cal.ForCalSeg, ForCalSegCounts)
                    buf1 = New Single(6402) {}
                    buf2 = New Single(6402) {}
                    buf3 = New Single(6402) {}
                    For i As Integer = 0 To ForCalSegPoints * 2 - 1
                        buf1(i) = br.ReadSingle()
                        buf2(i) = br.ReadSingle()
                        buf3(i) = br.ReadSingle()
                    Next
                    ' SetCalData writes the data to the active channel's CAL traces and clears
                    ' that channel's acquisition flags.
                    If meth = 0 Then
                        bna.Cal.SetCalData(buf1, ForCalSegPoints)
                    Else
                        bna.Cal.SetCalData(buf1, buf2, buf3, ForCalSegPoints)
                    End If
                    ' Keeps a copy of the loaded data in the ForCal buffers for later channel
                    ' copies.
                    Array.Copy(buf1, bna.Cal.ForCalBuf1, ForCalSegPoints * 2)
                    Array.Copy(buf2, bna.Cal.ForCalBuf2, ForCalSegPoints * 2)
                    Array.Copy(buf3, bna.Cal.ForCalBuf3, ForCalSegPoints * 2)
                    ' Uses the version read from the file, so the tail is read exactly when
                    ' FileStore wrote one for that version.
                    If bna.IdenInfo("E04") < bna.IdenInfo(version) Then
                        Dim segTbl(CnstMaxPoint) As Byte
                        For i As Integer = 0 To ForCalSegPoints - 1
                            segTbl(i) = br.ReadByte()
                        Next
                        Array.Copy(segTbl, bna.Cal.ForCalSegInfoTbl, ForCalSegPoints)
                        bna.Cal.SetCalSegTbl(bna.Cal.ForCalSegInfoTbl, ForCalSegPoints)
                    End If
                End Using
            Catch ex As Exception
                ' A missing, truncated or malformed file ends here with a message.
                MessageBox.Show("No calibration file.", "FILE READ ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            Return 0
        End Function
    End Class


    ''' <summary>
    ''' Drive level dependency
    ''' </summary>
    Public Class ClsDLD
        ''' <summary>
        ''' Two entries per power level, one at the low and one at the high frequency, so 1602
        ''' entries cover up to 801 levels.
        ''' </summary>
        Public Seg(1601) As SourSeg
        Public SegDldPoints As Integer
        ''' <summary>
        ''' Power levels in dBm, filled by Create_DldSegment; with up-down on, the levels are
        ''' mirrored after the peak.
        ''' </summary>
        Public Dld_PowrTbl(1601) As Single
        ''' <summary>
        ''' When set, levels go up and then back down, and Points counts the doubled sequence.
        ''' </summary>
        Private Lcl_blnUpDown As Boolean
        ''' <summary>
        ''' When set, the level properties take and return microwatts while storage stays in dBm.
        ''' </summary>
        Private Lcl_blnUinit_uW As Boolean
        Private Lcl_cf_Hz As Double
        Private Lcl_span_ppm As Double
        Private Lcl_staLvl_dBm As Double
        Private Lcl_stpLvl_dBm As Double
        Private Lcl_dldPo As Integer
        Private Lcl_rbwHz As Single
        Private Lcl_stlTm_sec As Single
        Private Lcl_TypCI As Double
        Private Lcl_CouplingLoss As Single
        Private Lcl_PIcircuitMeas As Boolean
        ''' <summary>
        ''' Low and high frequencies around the center, derived by Make_dldFreq and rounded to 0.1
        ''' Hz.
        ''' </summary>
        Private dldf1 As Double
        Private dldf2 As Double
        ''' <summary>
        ''' Number of single-point segments actually sent: two per level, with the up-down mirror
        ''' included.
        ''' </summary>
        Private Lcl_dldPo_actual As Integer
        ''' <summary>
        ''' These four constants are used only by the PI-circuit conversions Cnv_uw2dbmPI and
        ''' Cnv_dbm2uwPI.
        ''' </summary>
        Private Const cnst_pifct0 As Double = 12.5
        Private Const cnst_pifct1 As Double = 14.2
        Private Const cnst_pifct2 As Double = 66.2
        Private Const cnst_pifct3 As Double = 159
        Private ReadOnly bna As ClsBNA

        ''' <summary>
        ''' The span is a ppm fraction of the center frequency. With a center of 10,000,000 Hz and 3
        ''' ppm, the span is 30 Hz, so the two points are 9,999,985 and 10,000,015 Hz.
        ''' </summary>
        Private Sub Make_dldFreq()
            Dim half As Double = Lcl_cf_Hz * (Lcl_span_ppm / 1000000.0) / 2
            dldf1 = Lcl_cf_Hz - half
            dldf2 = Lcl_cf_Hz + half
            ' CLng rounds to the nearest whole number, with halves going to the even neighbor, so
            ' the frequencies are kept to 0.1 Hz resolution.
            dldf1 = CLng(dldf1 * 10) / 10
            dldf2 = CLng(dldf2 * 10) / 10
        End Sub

        Public Property CentFreq() As Double
            Get
                Return Lcl_cf_Hz
            End Get
            Set(ByVal value As Double)
                Lcl_cf_Hz = value
                Make_dldFreq()
            End Set
        End Property

        Public Property Spanfreq_ppm() As Double
            Get
                Return Lcl_span_ppm
            End Get
            Set(ByVal value As Double)
                Lcl_span_ppm = value
                Make_dldFreq()
            End Set
        End Property

        ''' <summary>
        ''' Stored in dBm. With microwatt units on, both directions convert through
        ''' Cnv_dbm2uw/Cnv_uw2dbm, which depend on TransType, TypCI, CouplingLoss and, in reflection
        ''' mode, the instrument's Z0.
        ''' </summary>
        Public Property StartLevel() As Double
            Get
                If Not Lcl_blnUinit_uW Then
                    Return Lcl_staLvl_dBm
                End If
                Return Cnv_dbm2uw(Lcl_staLvl_dBm)
            End Get
            Set(ByVal value As Double)
                If Lcl_blnUinit_uW Then
                    value = Cnv_uw2dbm(value)
                End If
                Lcl_staLvl_dBm = value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion rules as StartLevel, but the value passes through Single and loses
        ''' precision compared with the Double start level.
        ''' </summary>
        Public Property StopLevel() As Single
            Get
                Return If(Lcl_blnUinit_uW, Cnv_dbm2uw(Lcl_stpLvl_dBm), Lcl_stpLvl_dBm)
            End Get
            Set(ByVal value As Single)
                If Lcl_blnUinit_uW Then
                    value = Cnv_uw2dbm(value)
                End If
                Lcl_stpLvl_dBm = value
            End Set
        End Property

        ''' <summary>
        ''' Two segments per level: 11 points give 22. With up-down on the count becomes 22 * 2 - 2
        ''' = 42, which is two segments for each of the 21 mirrored levels.
        ''' </summary>
        Public Property Points() As Integer
            Get
                Return Lcl_dldPo
            End Get
            Set(ByVal value As Integer)
                Lcl_dldPo = value
                Lcl_dldPo_actual = Lcl_dldPo * 2
                If Lcl_blnUpDown Then
                    Lcl_dldPo_actual = Lcl_dldPo_actual * 2 - 2
                End If
            End Set
        End Property

        ''' <summary>
        ''' Kept as a number; assigning text that CSng cannot parse throws InvalidCastException.
        ''' </summary>
        Public Property Rbw() As String
            Get
                Return CStr(Lcl_rbwHz)
            End Get
            Set(ByVal value As String)
                Lcl_rbwHz = CSng(value)
            End Set
        End Property

        Public Property SettlingTime() As Single
            Get
                Return Lcl_stlTm_sec
            End Get
            Set(ByVal value As Single)
                Lcl_stlTm_sec = value
            End Set
        End Property

        ''' <summary>
        ''' The conversions depend on TypCI. With microwatt units on, the setter reads the displayed
        ''' start and stop levels before the change and reassigns them after it, so the stored dBm
        ''' values are recomputed to the same microwatt levels.
        ''' </summary>
        Public Property TypCI() As Double
            Get
                Return Lcl_TypCI
            End Get
            Set(ByVal value As Double)
                If Lcl_TypCI <> value Then
                    Dim startLv As Double = StartLevel
                    Dim stopLv As Double = StopLevel
                    Lcl_TypCI = value
                    If Lcl_blnUinit_uW Then
                        StartLevel = startLv
                        StopLevel = stopLv
                        value = Cnv_uw2dbm(value)
                    End If
                End If
            End Set
        End Property

        Public Property CouplingLoss() As Single
            Get
                Return Lcl_CouplingLoss
            End Get
            Set(ByVal value As Single)
                Lcl_CouplingLoss = value
            End Set
        End Property

        Public Property TransType() As Boolean
            Get
                Return Lcl_PIcircuitMeas
            End Get
            Set(ByVal value As Boolean)
                Lcl_PIcircuitMeas = value
            End Set
        End Property

        ''' <summary>
        ''' CInt(True) is -1 in Visual Basic, so the getter yields -1 or 0 while the setter treats
        ''' only 1 as on. Reassigning Points recomputes the actual segment count for the new mode.
        ''' </summary>
        Public Property Pwr_UpDownOnOff() As Integer
            Get
                Return CInt(Lcl_blnUpDown)
            End Get
            Set(ByVal value As Integer)
                Lcl_blnUpDown = (value = 1)
                Points = Lcl_dldPo
            End Set
        End Property

        Public Property Pwr_uW_OnOff() As Integer
            Get
                Return CInt(Lcl_blnUinit_uW)
            End Get
            Set(ByVal value As Integer)
                Lcl_blnUinit_uW = (value = 1)
            End Set
        End Property

        ''' <summary>
        ''' Order matters: the unit and up-down flags are set first, so the levels are stored as
        ''' plain dBm and Points computes 22 actual segments.
        ''' </summary>
        Public Sub New(ByVal p As ClsBNA)
            bna = p
            Pwr_UpDownOnOff = 0
            Pwr_uW_OnOff = 0
            CentFreq = 10
            Spanfreq_ppm = 3
            StartLevel = -5
            StopLevel = 5
            Points = 11
            Rbw = CStr(300)
            SettlingTime = 0.01
            TypCI = 10
            CouplingLoss = 0.8
        End Sub

        ''' <summary>
        ''' Copies one calibrated segment's setup and calibration data to another channel. Sensing
        ''' function, Z conversion, method and correction state are captured from the channel active
        ''' on entry. The segment and data are taken from the Cal snapshot; the target then gets a
        ''' single segment, that calibration and the restored settings.
        ''' </summary>
        Public Sub CopySettingSonditionsToCh(ByVal current_ch As Integer, ByVal target_ch As Integer, ByVal calDLDsegn As Integer)
            Dim segs(CnstMaxPoint) As SourSeg
            Dim segTbl(CnstMaxPoint) As Byte
            Dim buf1(6402) As Single
            Dim buf2(6402) As Single
            Dim buf3(6402) As Single
            Dim zconv As Integer = bna.ZConversion
            Dim sens As Integer = bna.SensFunc
            Dim meth As Integer = bna.Cal.Method
            Dim stat As Integer = bna.Cal.Status()
            Dim calPts As Integer = bna.Cal.ForCalSegPoints
            Dim segCnt As Integer = bna.SegCounts
            Dim offset As Integer = 0
            Dim count As Integer = 0
            bna.Ch = current_ch
            If 0 < stat Then
                ' With several segments, the chosen segment's data starts after all earlier
                ' segments' points. Segments of 101, 201 and 51 points with calDLDsegn = 2 give
                ' offset 302 and count 51.
                If 1 < segCnt Then
                    segs(0) = bna.Cal.ForCalSeg(calDLDsegn)
                    calPts = segs(0).lngPntN
                    For i As Integer = 0 To calDLDsegn - 1
                        offset = offset + bna.Cal.ForCalSeg(i).lngPntN
                    Next
                    ' The segment table has one entry a point, so it is read from the same offset.
                    Array.Copy(bna.Cal.ForCalSegInfoTbl, offset, segTbl, 0, calPts)
                    count = calPts
                Else
                    segs(0) = bna.Cal.ForCalSeg(0)
                    Array.Copy(bna.Cal.ForCalSegInfoTbl, 0, segTbl, 0, calPts)
                    offset = 0
                    count = calPts
                End If
                ' Calibration buffers hold two Singles per point, so offset 302 and count 51 copy
                ' 102 values starting at index 604.
                If meth = 0 Then
                    Array.Copy(bna.Cal.ForCalBuf1, offset * 2, buf1, 0, count * 2)
                Else
                    Array.Copy(bna.Cal.ForCalBuf1, offset * 2, buf1, 0, count * 2)
                    Array.Copy(bna.Cal.ForCalBuf2, offset * 2, buf2, 0, count * 2)
                    Array.Copy(bna.Cal.ForCalBuf3, offset * 2, buf3, 0, count * 2)
                End If
            End If
            ' Writing SegCounts = 1 sends bna.Seg(0) and reloads the target channel's cached
            ' tables before the calibration is written.
            bna.Ch = target_ch
            bna.Seg(0) = segs(0)
            bna.SegCounts = 1
            bna.SensFunc = sens
            bna.Cal.OnOff = 0
            bna.Cal.Method = meth
            If 0 < stat Then
                bna.Cal.Delete()
                If meth = 0 Then
                    bna.Cal.SetCalData(buf1, count)
                Else
                    bna.Cal.SetCalData(buf1, buf2, buf3, count)
                End If
                segTbl(0) = 0
                bna.Cal.SetCalSegTbl(segTbl, calPts)
            End If
            bna.Cal.OnOff = 1
            bna.ZConversion = zconv
        End Sub

        Public Function Create_DldSegment() As Integer
            ' Equal dB steps between the start and stop levels: 11 points from -5 to 5 dBm step 1
            ' dB.
            Dim stepLv As Double = (Lcl_stpLvl_dBm - Lcl_staLvl_dBm) / (Lcl_dldPo - 1)
            Array.Clear(Dld_PowrTbl, 0, Dld_PowrTbl.Length)
            Dim lvl As Double
            Dim segN As Integer, idx As Integer
            For i As Integer = 0 To Lcl_dldPo - 1
                lvl = Lcl_staLvl_dBm + i * stepLv
                Cnv_dbm2uw(lvl)
                Dld_PowrTbl(i) = lvl
                ' Mirrors each level around the last index: with 3 points at -5, 0 and 5 dBm, the
                ' table becomes -5, 0, 5, 0, -5.
                If Lcl_blnUpDown Then
                    Dld_PowrTbl(Lcl_dldPo * 2 - 2 - i) = lvl
                End If
            Next
            Array.Clear(bna.Dld.Seg, 0, bna.Dld.Seg.Length)
            ' Number of levels in the table: 2n - 1 with up-down on, n otherwise.
            segN = If(Lcl_blnUpDown, Lcl_dldPo * 2 - 1, Lcl_dldPo)
            For i As Integer = 0 To segN - 1
                lvl = bna.Dld.Dld_PowrTbl(i)
                ' Each level becomes two one-point segments with the same power, the first at
                ' dldf1 and the copy at dldf2.
                idx = i * 2
                bna.Dld.Seg(idx).dblFreq1 = dldf1
                bna.Dld.Seg(idx).dblFreq2 = dldf1
                bna.Dld.Seg(idx).lngFmode = 0
                bna.Dld.Seg(idx).lngFtype = 0
                bna.Dld.Seg(idx).lngPntN = 1
                bna.Dld.Seg(idx).sngRbw = CSng(Rbw)
                bna.Dld.Seg(idx).sngStlTime = SettlingTime
                bna.Dld.Seg(idx).sngPow1 = lvl
                bna.Dld.Seg(idx).sngPow2 = lvl
                bna.Dld.Seg(idx + 1) = bna.Dld.Seg(idx)
                bna.Dld.Seg(idx + 1).dblFreq1 = dldf2
                bna.Dld.Seg(idx + 1).dblFreq2 = dldf2
            Next
            ' Lcl_dldPo_actual equals 2 * segN in both modes. Exactly the built segments are
            ' copied into bna.Seg and sent, and the instrument tables are reloaded. The return
            ' value is the level count, not the segment count.
            For i As Integer = 0 To Lcl_dldPo_actual - 1
                bna.Seg(i) = bna.Dld.Seg(i)
            Next
            bna.SegCounts = Lcl_dldPo_actual
            Return segN
        End Function

        ''' <summary>
        ''' Passes the point count, center and two frequencies, plus the first element of four trace
        ''' arrays, to the drive-level library, and returns the point count it used.
        ''' </summary>
        Public Function Meas(ByVal cf As Double)
            DldCalc(Lcl_dldPo_actual, cf, dldf1, dldf2, bna.Trc.UdtReal.Data(0), bna.Trc.UdtImag.Data(0), bna.Trc.Dld_CI.Data(0), bna.Trc.Dld_DF.Data(0))
            Return Lcl_dldPo_actual
        End Function

        ''' <summary>
        ''' TransType selects the PI-circuit formula when True and the reflection formula otherwise;
        ''' Cnv_dbm2uw makes the same choice.
        ''' </summary>
        Public Function Cnv_uw2dbm(ByVal uw As Double) As Double
            Dim ret As Double
            If Lcl_PIcircuitMeas Then
                ret = Cnv_uw2dbmPI(uw)
            Else
                ret = Cnv_uw2dbmRef(uw)
            End If
            Return ret
        End Function

        Public Function Cnv_dbm2uw(ByVal dbm As Double) As Double
            Dim ret As Double
            If Lcl_PIcircuitMeas Then
                ret = Cnv_dbm2uwPI(dbm)
            Else
                ret = Cnv_dbm2uwRef(dbm)
            End If
            Return ret
        End Function

        Public Function Cnv_uw2dbmPI(ByVal uw As Double) As Double
            Dim ret As Double
            ' Zero power returns -1000 dBm instead of taking the logarithm of zero.
            If uw = 0 Then
                ret = -1000
            Else
                Dim pw As Double = uw / 1000000.0
                Dim r1 As Double = (Lcl_TypCI + cnst_pifct0) * cnst_pifct1 / (Lcl_TypCI + cnst_pifct0 + cnst_pifct1)
                Dim r2 As Double = (r1 + cnst_pifct2) * cnst_pifct3 / (r1 + cnst_pifct2 + cnst_pifct3)
                Dim vs As Double = (Lcl_TypCI + cnst_pifct0) * Math.Sqrt(pw / Lcl_TypCI) * (r1 + cnst_pifct2) / r1
                Dim po As Double = vs * vs / r2
                ' The base-10 logarithm is taken as Log(x) / Log(10), and multiplying by 1000
                ' converts watts to dBm.
                ret = 10 * Math.Log(po * 1000) / Math.Log(10)
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Inverse of Cnv_uw2dbmPI with the same r1 and r2 network terms: dBm to watts, then source
        ''' voltage, current through TypCI, and power in microwatts.
        ''' </summary>
        Public Function Cnv_dbm2uwPI(ByVal dbm As Double) As Double
            Dim lv As Double = dbm
            Dim r1 As Double = (Lcl_TypCI + cnst_pifct0) * cnst_pifct1 / (Lcl_TypCI + cnst_pifct0 + cnst_pifct1)
            Dim r2 As Double = (r1 + cnst_pifct2) * cnst_pifct3 / (r1 + cnst_pifct2 + cnst_pifct3)
            Dim vs As Double = 10 ^ (lv / 10) * 0.001
            vs = Math.Sqrt(r2 * vs)
            Dim cur As Double = r1 * vs / (r1 + cnst_pifct2) / (Lcl_TypCI + cnst_pifct0)
            Return cur * cur * Lcl_TypCI * 1000000.0
        End Function

        ''' <summary>
        ''' Reflection model: the power in TypCI gives a current, the source voltage drives Z0 +
        ''' TypCI, and the result is compared with a reference of 2 * sqrt(Z0 * 0.001), plus
        ''' CouplingLoss. For 100 uW, TypCI 10 and Z0 50: current 0.0031623 A, voltage 0.18974 V,
        ''' reference 0.44721, giving -7.447 + 0.8 = -6.647 dBm.
        ''' </summary>
        Public Function Cnv_uw2dbmRef(ByVal uw As Double) As Double
            Dim ref0 As Double = Math.Sqrt(bna.Z0 * 0.001) * 2
            Dim vx As Double = Math.Sqrt(uw * 0.000001 * Lcl_TypCI)
            Dim cur As Double = uw * 0.000001 / vx
            Dim vs As Double = (bna.Z0 + Lcl_TypCI) * cur
            Return 20 * Math.Log(vs / ref0) / Math.Log(10) + Lcl_CouplingLoss
        End Function

        ''' <summary>
        ''' Exact inverse of Cnv_uw2dbmRef: -6.647 dBm with TypCI 10, Z0 50 and loss 0.8 gives a
        ''' current of 0.0031623 A and 10 * 0.0031623^2 * 1e6 = 100 uW. Z0 is queried from the
        ''' instrument on each call.
        ''' </summary>
        Public Function Cnv_dbm2uwRef(ByVal dbm As Double) As Double
            Dim ref0 As Double = Math.Sqrt(bna.Z0 * 0.001) * 2
            Dim ratio As Double = 10 ^ ((dbm - Lcl_CouplingLoss) / 20)
            Dim cur As Double = ref0 * ratio / (bna.Z0 + Lcl_TypCI)
            Return Lcl_TypCI * cur * cur * 1000000.0
        End Function
    End Class


    ''' <summary>
    ''' Thin wrapper for the instrument's port-extension switch and the port 1 extension time; each
    ''' access makes one native call.
    ''' </summary>
    Public Class ClsPortExten
        Private ReadOnly bna As ClsBNA

        Public Sub New(ByVal p As ClsBNA)
            bna = p
        End Sub

        Public Property OnOff() As Integer
            Get
                Dim stat As Integer
                QrySensCorrPortExtStat(bna.Lcl_lngPID, stat)
                Return stat
            End Get
            Set(ByVal value As Integer)
                BisSensCorrPortExtStat(bna.Lcl_lngPID, value)
            End Set
        End Property

        Public Property Time_P1() As Double
            Get
                Dim tm As Double
                QrySensCorrPortExtTime(bna.Lcl_lngPID, 1, tm)
                Return tm
            End Get
            Set(ByVal value As Double)
                BisSensCorrPortExtTime(bna.Lcl_lngPID, 1, value)
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Electrical-length settings: on/off state, velocity factor, and delay as time or distance for
    ''' the cached measurement function.
    ''' </summary>
    Public Class ClsElecLength
        Private ReadOnly bna As ClsBNA

        Public Sub New(ByVal p As ClsBNA)
            bna = p
        End Sub

        Public Property OnOff() As Integer
            Get
                Dim stat As Integer
                QrySensCorrEdelStat(bna.Lcl_lngPID, stat)
                Return stat
            End Get
            Set(ByVal value As Integer)
                BisSensCorrEdelStat(bna.Lcl_lngPID, value)
            End Set
        End Property

        ''' <summary>
        ''' Keeps the distance fixed: it is read before the velocity factor changes and written back
        ''' afterwards. VelocityFactor does the same with the time.
        ''' </summary>
        Public Property VelocityFactorDist() As Double
            Get
                Dim vf As Double
                QrySensCorrRVelCoax(bna.Lcl_lngPID, vf)
                Return vf
            End Get
            Set(ByVal value As Double)
                Dim dst As Double = Dist
                BisSensCorrRVelCoax(bna.Lcl_lngPID, value)
                Dist = dst
            End Set
        End Property

        Public Property VelocityFactor() As Double
            Get
                Dim vf As Double
                QrySensCorrRVelCoax(bna.Lcl_lngPID, vf)
                Return vf
            End Get
            Set(ByVal value As Double)
                Dim tm As Double = Time
                BisSensCorrRVelCoax(bna.Lcl_lngPID, value)
                Time = tm
            End Set
        End Property

        ''' <summary>
        ''' Uses the cached Lcl_MeasPort as the function argument; it is -1 until SensFunc has been
        ''' read or set.
        ''' </summary>
        Public Property Time() As Double
            Get
                Dim tm As Double
                QrySensCorrEdelTime(bna.Lcl_lngPID, bna.Lcl_MeasPort, tm)
                Return tm
            End Get
            Set(ByVal value As Double)
                BisSensCorrEdelTime(bna.Lcl_lngPID, bna.Lcl_MeasPort, value)
            End Set
        End Property

        Public Property Dist() As Double
            Get
                Dim dst As Double
                QrySensCorrEdelDist(bna.Lcl_lngPID, bna.Lcl_MeasPort, dst)
                Return dst
            End Get
            Set(ByVal value As Double)
                BisSensCorrEdelDist(bna.Lcl_lngPID, bna.Lcl_MeasPort, value)
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Analysis on host-side trace arrays and the cached frequency table: frequency/point
    ''' conversion, extremes, level crossings, ripple, impedance at a marker and an
    ''' equivalent-circuit fit. Point ranges are bounded by Lcl_SegAllPoint.
    ''' </summary>
    Public Class ClsFetch
        Private ReadOnly bna As ClsBNA
        ''' <summary>
        ''' Result of the last EquCkt4 call; fields written before an early exit keep their new
        ''' values.
        ''' </summary>
        Public EquData As structEquCkt4
        ''' <summary>
        ''' Peaks and valleys found by the last RplSearch, cleared at the start of each call.
        ''' </summary>
        Public RplMax(1600) As structRipple
        Public RplMin(1600) As structRipple
        Private dblPI As Double
        Private dblPI2 As Double

        Public Sub New(ByVal p As ClsBNA)
            bna = p
            dblPI = 4 * Math.Atan(1)
            dblPI2 = dblPI * 2
        End Sub

        ''' <summary>
        ''' Converts a frequency to a fractional point index for ascending or descending tables, and
        ''' clamps values outside the table to the first or last point. In the table 100, 200, 300,
        ''' a target of 250 gives 1 + (250 - 200) / (300 - 200) = 1.5.
        ''' </summary>
        Default Public ReadOnly Property Freq2Point(ByVal tgt_freq As Double) As Double
            Get
                Dim ret As Double
                Dim f0 As Double, f1 As Double
                If bna.Trc.FreqTbl(0) <= bna.Trc.FreqTbl(bna.Lcl_SegAllPoint - 1) Then
                    If tgt_freq < bna.Trc.FreqTbl(0) Then
                        ret = 0
                        Return ret
                    End If
                    If bna.Trc.FreqTbl(bna.Lcl_SegAllPoint - 1) < tgt_freq Then
                        ret = bna.Lcl_SegAllPoint - 1
                        Return ret
                    End If
                    For i As Integer = 0 To bna.Lcl_SegAllPoint - 2
                        f0 = bna.Trc.FreqTbl(i)
                        f1 = bna.Trc.FreqTbl(i + 1)
                        If f0 = tgt_freq Then
                            ret = i
                            Exit For
                        End If
                        If f0 < tgt_freq And tgt_freq <= f1 Then
                            ret = interpolate(tgt_freq, f0, f1, i, i + 1)
                            Exit For
                        End If
                    Next
                Else
                    If bna.Trc.FreqTbl(0) <= tgt_freq Then
                        ret = 0
                        Return ret
                    End If
                    If tgt_freq < bna.Trc.FreqTbl(bna.Lcl_SegAllPoint - 1) Then
                        ret = bna.Lcl_SegAllPoint - 1
                        Return ret
                    End If
                    For i As Integer = 0 To bna.Lcl_SegAllPoint - 2
                        f0 = bna.Trc.FreqTbl(i)
                        f1 = bna.Trc.FreqTbl(i + 1)
                        If f0 = tgt_freq Then
                            ret = i
                            Exit For
                        End If
                        If f1 <= tgt_freq And tgt_freq < f0 Then
                            ret = interpolate(tgt_freq, f1, f0, i + 1, i)
                            Exit For
                        End If
                    Next
                End If
                Return ret
            End Get
        End Property

        ''' <summary>
        ''' Inverse of Freq2Point: 1.5 in the table 100, 200, 300 gives 200 + 0.5 * 100 = 250.
        ''' Indices at or beyond either end return the end frequency.
        ''' </summary>
        Public ReadOnly Property Point2Freq(ByVal tgt_point As Double) As Double
            Get
                Dim ret As Double
                Dim lo As Integer
                If tgt_point <= 0 Then
                    lo = 0
                    ret = bna.Trc.FreqTbl(lo)
                ElseIf bna.Lcl_SegAllPoint - 1 <= tgt_point Then
                    lo = bna.Lcl_SegAllPoint - 1
                    ret = bna.Trc.FreqTbl(lo)
                Else
                    lo = CInt(Math.Floor(tgt_point))
                    Dim hi As Integer = CInt(Math.Ceiling(tgt_point))
                    Dim fr As Double
                    If lo <> hi Then
                        fr = interpolate(tgt_point, lo, hi, bna.Trc.FreqTbl(lo), bna.Trc.FreqTbl(hi))
                    Else
                        fr = bna.Trc.FreqTbl(lo)
                    End If
                    ret = fr
                End If
                Return ret
            End Get
        End Property

        ''' <summary>
        ''' The Max and Min overloads delegate to MaxMin and discard the other extreme.
        ''' </summary>
        Public Sub Max(ByVal p1 As Integer, ByVal p2 As Integer, ByRef tgt As clsTrace.StructTrace, ByRef index As Integer, ByRef freq As Double, ByRef data As Single)
            Dim idxMn As Integer
            Dim frMn As Double
            Dim dtMn As Single
            MaxMin(p1, p2, tgt.Data, index, freq, data, idxMn, frMn, dtMn)
        End Sub

        Public Sub Max(ByVal p1 As Integer, ByVal p2 As Integer, ByRef tgtData() As Single, ByRef index As Integer, ByRef freq As Double, ByRef data As Single)
            Dim idxMn As Integer
            Dim frMn As Double
            Dim dtMn As Single
            MaxMin(p1, p2, tgtData, index, freq, data, idxMn, frMn, dtMn)
        End Sub

        Public Sub Min(ByVal p1 As Integer, ByVal p2 As Integer, ByVal tgt As clsTrace.StructTrace, ByRef index As Integer, ByRef freq As Double, ByRef data As Single)
            Dim idxMx As Integer
            Dim frMx As Double
            Dim dtMx As Single
            MaxMin(p1, p2, tgt.Data, idxMx, frMx, dtMx, index, freq, data)
        End Sub

        Public Sub Min(ByVal p1 As Integer, ByVal p2 As Integer, ByRef tgtData() As Single, ByRef index As Integer, ByRef freq As Double, ByRef data As Single)
            Dim idxMx As Integer
            Dim frMx As Double
            Dim dtMx As Single
            MaxMin(p1, p2, tgtData, idxMx, frMx, dtMx, index, freq, data)
        End Sub

        ''' <summary>
        ''' p1 is raised to 0 and p2 lowered to the last point. Strict comparisons keep the first
        ''' occurrence on ties: data 3, 7, 7, 1 give max at 1 and min at 3. When p1 &gt; p2 the loop
        ''' does not run and both results are at p1.
        ''' </summary>
        Public Sub MaxMin(ByVal p1 As Integer, ByVal p2 As Integer, ByVal tgtData() As Single, ByRef indexMx As Integer, ByRef freqMx As Double, ByRef dataMx As Single, ByRef indexMn As Integer, ByRef freqMn As Double, ByRef dataMn As Single)
            If p1 < 0 Then p1 = 0
            If bna.Lcl_SegAllPoint - 1 <= p2 Then p2 = bna.Lcl_SegAllPoint - 1
            Dim mn As Single = tgtData(p1)
            Dim mx As Single = mn
            Dim iMn As Integer = p1
            Dim iMx As Integer = iMn
            For i As Integer = p1 + 1 To p2
                If tgtData(i) < mn Then
                    iMn = i
                    mn = tgtData(iMn)
                End If
                If mx < tgtData(i) Then
                    iMx = i
                    mx = tgtData(iMx)
                End If
            Next
            indexMx = iMx
            freqMx = bna.Trc.FreqTbl(indexMx)
            dataMx = tgtData(indexMx)
            indexMn = iMn
            freqMn = bna.Trc.FreqTbl(indexMn)
            dataMn = tgtData(indexMn)
        End Sub

        Public Sub MaxMin(ByVal p1 As Integer, ByVal p2 As Integer, ByVal tgt As clsTrace.StructTrace, ByRef indexMx As Integer, ByRef freqMx As Double, ByRef dataMx As Single, ByRef indexMn As Integer, ByRef freqMn As Double, ByRef dataMn As Single)
            MaxMin(p1, p2, tgt.Data, indexMx, freqMx, dataMx, indexMn, freqMn, dataMn)
        End Sub

        ''' <summary>
        ''' Searches the phase trace for the first 0-degree crossing between the two points.
        ''' </summary>
        Public Function ZeroPhaseSearch(ByVal p1 As Integer, ByVal p2 As Integer, ByRef index As Double, ByRef freq As Double) As Boolean
            Dim lvl As Single = 0
            Return TgtSearch(p1, p2, bna.Trc.Phase.Data, lvl, index, freq)
        End Function

        Public Function TgtSearch(ByVal p1 As Integer, ByVal p2 As Integer, ByVal tgt As clsTrace.StructTrace, ByVal tgtLvl As Single, ByRef index As Double, ByRef freq As Double) As Boolean
            Return TgtSearch(p1, p2, tgt.Data, tgtLvl, index, freq)
        End Function

        ''' <summary>
        ''' Scans from p1 toward p2 in either direction for the first pair of neighbors that
        ''' straddle the level. Comparisons are strict, so a sample exactly at the level does not
        ''' count. When nothing is found it returns False and leaves index and freq unchanged.
        ''' </summary>
        Public Function TgtSearch(ByVal p1 As Integer, ByVal p2 As Integer, ByVal tgtData() As Single, ByVal tgtLvl As Single, ByRef index As Double, ByRef freq As Double) As Boolean
            Dim ret As Boolean
            Dim v0 As Single, v1 As Single
            Dim pos As Long = -1
            Dim nxt As Long
            Dim f0 As Double, f1 As Double
            Dim ratio As Single
            If p1 <= p2 Then
                For i As Integer = p1 To p2 - 1
                    v0 = tgtData(i)
                    v1 = tgtData(i + 1)
                    If v0 < v1 Then
                        If v0 < tgtLvl And tgtLvl < v1 Then
                            pos = i
                            Exit For
                        End If
                    ElseIf v1 < tgtLvl And tgtLvl < v0 Then
                        pos = i
                        Exit For
                    End If
                Next
                If pos = -1 Then
                    ret = False
                    Return ret
                End If
                nxt = pos + 1
            Else
                For i As Integer = p1 To p2 + 1 Step -1
                    v0 = tgtData(i)
                    v1 = tgtData(i - 1)
                    If v0 < v1 Then
                        If v0 < tgtLvl And tgtLvl < v1 Then
                            pos = i
                            Exit For
                        End If
                    ElseIf v1 < tgtLvl And tgtLvl < v0 Then
                        pos = i
                        Exit For
                    End If
                Next
                If pos = -1 Then
                    ret = False
                    Return ret
                End If
                nxt = pos - 1
            End If
            f0 = bna.Trc.FreqTbl(CInt(pos))
            f1 = bna.Trc.FreqTbl(CInt(nxt))
            ' Linear interpolation between the straddling pair: values 2 at point 4 and -1 at
            ' point 5 with level 0 give ratio 0.667, index 4.667 and the frequency two thirds of
            ' the way from point 4 to point 5.
            ratio = (tgtLvl - tgtData(CInt(pos))) / (tgtData(CInt(nxt)) - tgtData(CInt(pos)))
            index = pos + (nxt - pos) * ratio
            freq = f0 + (f1 - f0) * ratio
            ret = True
            Return ret
        End Function

        Public ReadOnly Property MkrF(ByVal tgt_point As Double) As Double
            Get
                Return Point2Freq(tgt_point)
            End Get
        End Property

        Public ReadOnly Property Mkr(ByVal trc() As Single, ByVal tgt_point As Double) As Single
            Get
                Return Point2Data(trc, tgt_point)
            End Get
        End Property

        ''' <summary>
        ''' Finds the segment holding a point by summing point counts: with segments of 101 and 201
        ''' points, point 150 is in segment 1. It returns -1 when that segment has fewer than 2
        ''' points, and 0 when the point lies beyond every segment.
        ''' </summary>
        Public ReadOnly Property MkrSegPos(ByVal tgt_point As Double) As Integer
            Get
                Dim segNo As Integer = 0
                Dim total As Integer = 0
                For i As Integer = 0 To bna.SegCounts - 1
                    total = total + bna.Seg(i).lngPntN
                    If tgt_point < total Then
                        segNo = i
                        Exit For
                    End If
                Next
                If bna.Seg(segNo).lngPntN < 2 Then
                    segNo = -1
                End If
                Return segNo
            End Get
        End Property

        ''' <summary>
        ''' Linear interpolation between the neighboring samples, narrowed to Single; indices
        ''' outside the array throw.
        ''' </summary>
        Public ReadOnly Property Point2Data(ByVal trc() As Single, ByVal tgt_point As Double) As Single
            Get
                Dim lo As Integer = CInt(Math.Floor(tgt_point))
                Dim hi As Integer = CInt(Math.Ceiling(tgt_point))
                Dim val As Single
                If lo <> hi Then
                    val = interpolate(tgt_point, lo, hi, trc(lo), trc(hi))
                Else
                    val = trc(lo)
                End If
                Return val
            End Get
        End Property

        ''' <summary>
        ''' CInt rounds the point to the nearest index, with halves going to even. The reflection
        ''' values, frequency and the instrument's Z0 are taken at that index.
        ''' </summary>
        Public Function CnvReImToImp(ByVal po As Double, ByRef R As Double, ByRef X As Double, ByRef XX As Double) As String
            Dim ret As String
            Dim re As Double = bna.Trc.UdtReal.Data(CInt(po))
            Dim im As Double = bna.Trc.UdtImag.Data(CInt(po))
            Dim f As Double = bna.Trc.FreqTbl(CInt(po))
            Dim z0 As Double = bna.Z0
            ret = CnvReImToImp(re, im, f, z0, R, X, XX)
            Return ret
        End Function

        ''' <summary>
        ''' Treats the values as a reflection coefficient and returns "R +j X" with two decimals.
        ''' The reactance is also converted to L or C in XX when the X calculation succeeds. With a
        ''' coefficient of 0.2 + j0 and Z0 50, R is 50 * 0.96 / 0.64 = 75 and X is 0.
        ''' </summary>
        Public Function CnvReImToImp(ByVal re As Double, ByVal im As Double, ByVal f As Double, ByVal z0 As Double, ByRef R As Double, ByRef X As Double, ByRef XX As Double) As String
            Dim chk As Integer = mkr_calc_r(re, im, z0, R)
            chk = mkr_calc_x(re, im, z0, X)
            If chk <> -1 Then
                XX = mkr_calc_lc(X, f)
            End If
            Return String.Format("{0:##0.00} +j {1:##0.00}", R, X)
        End Function

        ''' <summary>
        ''' When the coefficient is exactly 1 the denominator is zero; the function returns -1 and r
        ''' keeps its previous value.
        ''' </summary>
        Private Function mkr_calc_r(ByVal re As Double, ByVal im As Double, ByVal z0 As Double, ByRef r As Double) As Double
            Dim im2 As Double, den As Double
            Dim ret As Integer = 0
            im2 = im * im
            den = (1 - re) ^ 2 + im2
            If den = 0 Then
                ret = -1
            Else
                r = z0 * (1 - re * re - im2) / den
            End If
            Return ret
        End Function

        Private Function mkr_calc_x(ByVal re As Double, ByVal im As Double, ByVal z0 As Double, ByRef x As Double) As Double
            Dim den As Double
            Dim ret As Integer = 0
            den = (1 - re) ^ 2 + im * im
            If den = 0 Then
                ret = -1
            Else
                x = z0 * (2 * im) / den
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Negative reactance returns a capacitance -1 / (2 pi f X); zero or positive returns an
        ''' inductance X / (2 pi f). X = -100 at 1 MHz gives about 1.59e-9 F.
        ''' </summary>
        Private Function mkr_calc_lc(ByVal im As Double, ByVal f As Double)
            Dim ret As Double
            If im < 0 Then
                ret = -1 / (dblPI2 * f * im)
            Else
                ret = im / (dblPI2 * f)
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Finds alternating peaks and valleys with hysteresis lev. A peak is recorded once the
        ''' data falls lev below it, and the following valley once the data rises lev above that
        ''' valley. Points p1..p2-1 are examined, so p2 itself is not. The result is True when at
        ''' least one peak was found.
        ''' </summary>
        Public Function RplSearch(ByVal p1 As Integer, ByVal p2 As Integer, ByVal lev As Single, ByVal tgtTrc As clsTrace.StructTrace, ByRef rsltMaxCnt As Integer, ByRef rsltMinCnt As Integer) As Boolean
            Return RplSearch(p1, p2, lev, bna.Trc.FreqTbl, tgtTrc.Data, rsltMaxCnt, rsltMinCnt)
        End Function

        Public Function RplSearch(ByVal p1 As Integer, ByVal p2 As Integer, ByVal lev As Single, ByVal Freq() As Double, ByVal Data() As Single, ByRef rsltMaxCnt As Integer, ByRef rsltMinCnt As Integer) As Boolean
            Dim ret As Boolean
            Dim maxCnt As Integer = 0
            Dim minCnt As Integer = 0
            ret = False
            Array.Clear(RplMax, 0, RplMax.Length)
            Array.Clear(RplMin, 0, RplMin.Length)
            Dim pos As Integer = p1
            Dim lvl As Single = Data(pos)
            Dim j As Integer
            For i As Integer = pos + 1 To p2 - 1
                If lvl < Data(i) Then
                    pos = i
                    lvl = Data(pos)
                ElseIf Data(i) <= lvl - lev Then
                    RplMax(maxCnt).Posi = pos
                    RplMax(maxCnt).Freq = Freq(pos)
                    RplMax(maxCnt).Level = Data(pos)
                    maxCnt = maxCnt + 1
                    pos = i
                    lvl = Data(pos)
                    For j = i + 1 To p2 - 1
                        If Data(j) < lvl Then
                            pos = j
                            lvl = Data(pos)
                        ElseIf lvl + lev <= Data(j) Then
                            RplMin(minCnt).Posi = pos
                            RplMin(minCnt).Freq = Freq(pos)
                            RplMin(minCnt).Level = Data(pos)
                            minCnt = minCnt + 1
                            pos = j
                            lvl = Data(pos)
                            Exit For
                        End If
                    Next
                    ' The outer loop resumes where the valley search stopped. When no valley is
                    ' found, j ends past p2 - 1 and the outer loop finishes.
                    i = j
                End If
            Next
            rsltMaxCnt = maxCnt
            rsltMinCnt = minCnt
            If 0 < maxCnt Then
                ret = True
            End If
            Return ret
        End Function

        ''' <summary>
        ''' Fits an equivalent circuit to conductance G and susceptance B. Resonance is the first
        ''' 0-degree admittance-phase crossing, and the +45 and -45 degree crossings around it bound
        ''' the bandwidth. Fs is the frequency of maximum conductance, R1 = 1/Gmax, Q = Fs / |fHi -
        ''' fLo|, and L1, C1 and C0 follow. Any exception makes it return False.
        ''' </summary>
        Public Function EquCkt4(ByVal p1 As Integer, ByVal p2 As Integer, ByRef Fc0 As Double, ByRef G() As Single, ByRef B() As Single) As Boolean
            Dim idx As Double, fr As Double
            Dim mxIdx As Integer, mxFr As Integer, mxData As Integer
            Dim ret As Boolean
            Dim i As Integer
            Dim phs(CnstMaxPoint) As Single
            ret = False
            Try
                Dim c0Pos As Integer
                Dim last As Integer = bna.SegPoints - 1
                Dim sPos As Integer, rPos As Integer
                Dim fLo As Double, fHi As Double, frq0 As Double, frq1 As Double
                Dim g0 As Single, g1 As Single
                ' Admittance phase in degrees; a negative G adds plus or minus 180 to cover the
                ' full circle. G = 0 gives an infinite ratio, so atan returns plus or minus 90
                ' without an exception.
                For i = 0 To last
                    phs(i) = Convert.ToSingle(Math.Atan(B(i) / G(i)) * 180 / dblPI)
                    If G(i) < 0 Then
                        phs(i) += IIf(B(i) < 0, -180, 180)
                    End If
                Next
                ' The zero crossing's interpolated frequency becomes Fr; Ci is 1 over the
                ' conductance interpolated at that frequency.
                bna.Fetch.TgtSearch(1, last, phs, 0, idx, fr)
                rPos = CInt(Math.Ceiling(idx))
                If rPos <= 0 Then
                    Exit Try
                End If
                frq0 = bna.Trc.FreqTbl(rPos - 1)
                frq1 = bna.Trc.FreqTbl(rPos)
                EquData.dblFr = fr
                g0 = G(rPos - 1)
                g1 = G(rPos)
                EquData.sngCi = Convert.ToSingle(1 / interpolate(EquData.dblFr, frq0, frq1, g0, g1))
                ' Searches backward from the resonance for the +45 degree crossing (fLo), then
                ' forward for the -45 degree crossing (fHi); the frequency gap between them gives
                ' Q.
                bna.Fetch.TgtSearch(CInt(Math.Ceiling(idx)), 0, phs, 45, idx, fr)
                If CInt(Math.Floor(idx)) <= 0 Then
                    Exit Try
                End If
                fLo = fr
                bna.Fetch.TgtSearch(CInt(Math.Ceiling(idx) - 1), last, phs, -45, idx, fr)
                If CInt(Math.Ceiling(idx)) <= 0 Then
                    Exit Try
                End If
                fHi = fr
                sPos = 0
                For i = 1 To last
                    If G(i) > G(sPos) Then
                        sPos = i
                    End If
                Next
                bna.Fetch.Max(0, last, G, mxIdx, mxFr, mxData)
                EquData.dblFs = bna.Trc.FreqTbl(sPos)
                EquData.sngR1 = 1 / G(sPos)
                ' Fs of 10 MHz with 45-degree points 2 kHz apart gives Q = 5000. Q is rounded to
                ' an integer before L1 and C1 are computed.
                EquData.lngQ = Convert.ToInt32(Math.Abs(EquData.dblFs / (fHi - fLo)))
                EquData.sngL1 = Convert.ToSingle(Math.Abs(EquData.lngQ * EquData.sngR1 / (dblPI2 * EquData.dblFs)))
                EquData.sngC1 = Convert.ToSingle(1 / (dblPI2 * EquData.dblFs * CSng(EquData.lngQ) * EquData.sngR1))
                c0Pos = 0
                ' C0 is read at the point whose frequency equals Fc0 exactly, falling back to
                ' point 0. C0 = B / (2 pi f) - C1.
                For i = 0 To last
                    If Fc0 = bna.Trc.FreqTbl(i) Then
                        c0Pos = i
                        Exit For
                    End If
                Next
                EquData.sngC0 = Convert.ToSingle(1 / (dblPI2 * bna.Trc.FreqTbl(c0Pos) * (1 / B(c0Pos))) - EquData.sngC1)
                ret = True
            Catch ex As Exception
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' Linear map of tgt from the range y0..y1 onto x0..x1. Equal y0 and y1 give an infinite or
        ''' NaN result rather than an exception.
        ''' </summary>
        Private Function interpolate(ByVal tgt As Double, ByVal y0 As Double, ByVal y1 As Double, ByVal x0 As Double, ByVal x1 As Double) As Double
            Dim ret As Double = x0 + (tgt - y0) / (y1 - y0) * (x1 - x0)
            Return ret
        End Function

        Public Structure structEquCkt4
            Public sngC0 As Single
            Public sngC1 As Single
            Public sngL1 As Single
            Public sngR1 As Single
            Public lngQ As Integer
            Public sngCi As Single
            Public dblFr As Double
            Public dblFs As Double
        End Structure

        Public Structure structRipple
            Public Posi As Integer
            Public Freq As Double
            Public Level As Single
        End Structure
    End Class


    ''' <summary>
    ''' Sweep control and post-sweep processing. Status detects whether a sweep is still running,
    ''' then fills the shared trace arrays and the derived SWR, group-delay and admittance traces.
    ''' </summary>
    Public Class clsSweep
        ''' <summary>
        ''' While True, Status neither fetches traces nor reports a sweep in progress; the OnOff
        ''' setter clears it.
        ''' </summary>
        Public RecallFlg As Boolean = False
        Private dblPI As Double
        Private dblPI2 As Double
        Private ReadOnly bna As ClsBNA

        Public Sub New(ByVal p As ClsBNA)
            bna = p
            dblPI = 4 * Math.Atan(1)
            dblPI2 = dblPI * 2
        End Sub

        ''' <summary>
        ''' The getter returns only the time and discards the auto/manual mode; AutoStatus returns
        ''' the mode.
        ''' </summary>
        Public Property Time() As Double
            Get
                Dim onoff As Integer
                Dim tm As Double
                QrySourSweTime(bna.Lcl_lngPID, onoff, tm)
                Return tm
            End Get
            Set(ByVal value As Double)
                ' A requested time of 0 selects automatic sweep time; any other value selects
                ' manual mode with that time.
                Dim mode As Integer = IIf(value = 0, mcrSweepTimeStatus.BIS_SWEEP_AUTO, mcrSweepTimeStatus.BIS_SWEEP_MANUAL)
                BisSourSweTime(bna.Lcl_lngPID, mode, value)
            End Set
        End Property

        Public ReadOnly Property AutoStatus() As Integer
            Get
                Dim onoff As Integer
                Dim tm As Double
                QrySourSweTime(bna.Lcl_lngPID, onoff, tm)
                Return onoff
            End Get
        End Property

        ''' <summary>
        ''' Same 1..50 clamp as Trc.Aperture; make_delay uses this value as a percentage of the
        ''' sweep.
        ''' </summary>
        Public Property Aperture() As Integer
            Get
                Return bna.Trc.Aperture
            End Get
            Set(ByVal value As Integer)
                If value < 1 Then
                    value = 1
                ElseIf 50 < value Then
                    value = 50
                End If
                bna.Trc.Aperture = value
            End Set
        End Property

        Public Property OnOff() As Integer
            Get
                Dim cont As Integer
                QryInitCont(bna.Lcl_lngPID, cont)
                Return cont
            End Get
            Set(ByVal value As Integer)
                BisInitCont(bna.Lcl_lngPID, value)
                RecallFlg = False
            End Set
        End Property

        ''' <summary>
        ''' The raised flag makes the next Status call report the sweep as ended, so a Wait loop
        ''' exits once.
        ''' </summary>
        Public Sub Abort()
            BisAbor(bna.Lcl_lngPID)
            bna.Lcl_Abort = True
        End Sub

        Public Sub Start()
            Start(False)
        End Sub

        ''' <summary>
        ''' Without wait it returns right after triggering. With wait it polls Status(True), which
        ''' fetches the traces on every poll.
        ''' </summary>
        Public Sub Start(ByVal wait As Boolean)
            BisInitImm(bna.Lcl_lngPID)
            If wait Then
                Me.Wait(wait)
            End If
        End Sub

        ''' <summary>
        ''' Sweeps only points p1..p2, with the same optional polling wait.
        ''' </summary>
        Public Sub Start(ByVal p1 As Integer, ByVal p2 As Integer, ByVal wait As Boolean)
            BisInitImmPart(bna.Lcl_lngPID, p1, p2)
            If wait Then
                Me.Wait(wait)
            End If
        End Sub

        ''' <summary>
        ''' Blocks inside the native library until the sweep finishes; no traces are fetched.
        ''' </summary>
        Public Sub Wait()
            BisInitWai(bna.Lcl_lngPID)
        End Sub

        ''' <summary>
        ''' Pumps the message loop between polls so the UI stays responsive; other UI handlers can
        ''' run during the wait. Each poll issues seven trace queries because readflg is True.
        ''' </summary>
        Public Sub Wait(ByVal wait As Boolean)
            Do
                Application.DoEvents()
            Loop While Status(wait)
        End Sub

        Private Function make_swr(ByVal sta As Integer, ByVal sto As Integer, ByVal Linmag() As Single, ByRef Swr() As Single) As Boolean
            Dim val As Single
            For i As Integer = sta To sto
                ' SWR = |(1 + rho) / (1 - rho)|, so rho 0.5 gives 3. A magnitude of exactly 1 is
                ' set to 1e13 instead of dividing by zero.
                If Linmag(i) = 1 Then
                    val = 1.0E+13F
                Else
                    val = Math.Abs((1 + Linmag(i)) / (1 - Linmag(i)))
                End If
                Swr(i) = val
            Next
            Return True
        End Function

        ''' <summary>
        ''' Unwraps phase into BufuPhs, then computes group delay as -dPhase / (dF * 360) over a
        ''' window of about aperture percent of the sweep, centered on each point.
        ''' </summary>
        Private Function make_delay(ByVal sta As Integer, ByVal sto As Integer, ByVal aperture As Single, ByVal BufFrq() As Double, ByVal BufPhs() As Single, ByRef BufuPhs() As Single, ByRef BufDelay() As Single) As Boolean
            Dim ret As Boolean
            Try
                Array.Copy(BufPhs, BufuPhs, sto + 1)
                Dim half As Single
                Dim last As Integer = sto
                Dim df As Double
                Dim prev As Single = BufuPhs(sta)
                Dim ofs As Single = 0
                Dim diff As Single
                Dim lo As Integer, hi As Integer
                ' A jump of more than 180 degrees between neighbors shifts all later points by
                ' 360: 170 followed by -175 becomes 170, 185.
                For i As Integer = sta + 1 To last
                    diff = BufuPhs(i) - prev
                    If 180 < diff Then
                        ofs -= 360
                    ElseIf diff < -180 Then
                        ofs += 360
                    End If
                    prev = BufuPhs(i)
                    BufuPhs(i) += ofs
                Next
                ' Half-window width in points: 201 points (last 200) with aperture 10 give ((199 *
                ' 0.1) + 0.5) * 0.5 = 10.2, rounded to 10. The minimum is 1.
                half = CInt(((last - 1) * (aperture * 0.01) + 0.5) * 0.5)
                If half = 0 Then
                    half = 1
                End If
                ' Near the ends the window is clipped to point 0 or to last, so it becomes
                ' one-sided there.
                For i As Integer = sta To last
                    If i <= half Then
                        lo = 0
                        hi = CInt(i + half)
                    ElseIf last - half <= i Then
                        lo = CInt(i - half)
                        hi = last
                    Else
                        lo = CInt(i - half)
                        hi = CInt(i + half)
                    End If
                    ' A 36-degree phase drop across 1 MHz gives 36 / (1e6 * 360) = 1e-7 s. Equal
                    ' end frequencies give a delay of 0.
                    df = BufFrq(hi) - BufFrq(lo)
                    If df <> 0 Then
                        diff = -1 * (BufuPhs(hi) - BufuPhs(lo)) / (df * 360)
                    Else
                        diff = 0
                    End If
                    BufDelay(i) = diff
                Next
            Catch ex As Exception
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' Computes Y = Gamma / (2 Z0 (1 - Gamma)) by complex division for points sta..sto-1, so
        ''' callers pass last + 1. Gamma 0.5 with Z0 50 gives G = 0.01 S.
        ''' </summary>
        Private Function make_YTrans(ByVal sta As Integer, ByVal sto As Integer, ByVal z0 As Single, ByVal re() As Single, ByVal im() As Single, ByRef G() As Single, ByRef B() As Single) As Boolean
            Dim ret As Boolean = False
            Try
                Dim z2 As Single = z0 * 2
                Dim dr As Single, di As Single, den As Single
                For i As Integer = sta To sto - 1
                    dr = (1 - re(i)) * z2
                    di = -im(i) * z2
                    den = dr ^ 2 + di ^ 2
                    G(i) = (re(i) * dr + im(i) * di) / den
                    B(i) = (im(i) * dr - re(i) * di) / den
                Next
                ret = True
            Catch ex As Exception
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' Computes Y = (1 - Gamma) / (Z0 (1 + Gamma)) over the same range; Gamma 0 with Z0 50
        ''' gives G = 0.02 S, B = 0.
        ''' </summary>
        Private Function make_YRefl(ByVal sta As Integer, ByVal sto As Integer, ByVal z0 As Single, ByVal re() As Single, ByVal im() As Single, ByRef G() As Single, ByRef B() As Single) As Boolean
            Dim ret As Boolean = False
            Try
                Dim den As Single, nr As Single, ni As Single, dr As Single, di As Single
                For i As Integer = sta To sto - 1
                    nr = 1 - re(i)
                    ni = -im(i)
                    dr = (1 + re(i)) * z0
                    di = im(i) * z0
                    den = dr ^ 2 + di ^ 2
                    G(i) = (nr * dr + ni * di) / den
                    B(i) = (ni * dr - nr * di) / den
                Next
                ret = True
            Catch ex As Exception
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' Default property polled by Wait; it reports True while the end and total point counts
        ''' differ. With readflg set or the sweep finished, and no recall active, it reads seven
        ''' traces of the active channel for points 0..last. It then derives SWR, group delay and
        ''' admittance. ZConversion and Z0 are queried from the instrument each time.
        ''' </summary>
        Default Public ReadOnly Property Status(ByVal readflg As Boolean) As Boolean
            Get
                Dim endP As Integer, totP As Integer
                Dim sweeping As Boolean
                Dim last As Integer = bna.Lcl_SegAllPoint - 1
                QryStatSweCoun(bna.Lcl_lngPID, endP, totP)
                sweeping = IIf(Not (endP = totP), True, False)
                If (readflg Or Not sweeping) And Not RecallFlg Then
                    QryTracData(bna.Lcl_lngPID, Lcl_trcNum(mcrTrace.BIS_TRAC1_LOGMAG), 0, last, bna.Trc.Logmag.Data(0))
                    QryTracData(bna.Lcl_lngPID, Lcl_trcNum(mcrTrace.BIS_TRAC1_LINMAG), 0, last, bna.Trc.Linmag.Data(0))
                    QryTracData(bna.Lcl_lngPID, Lcl_trcNum(mcrTrace.BIS_TRAC1_PHASE), 0, last, bna.Trc.Phase.Data(0))
                    QryTracData(bna.Lcl_lngPID, Lcl_trcNum(mcrTrace.BIS_TRAC1_DAT_RE), 0, last, bna.Trc.DatReal.Data(0))
                    QryTracData(bna.Lcl_lngPID, Lcl_trcNum(mcrTrace.BIS_TRAC1_DAT_IM), 0, last, bna.Trc.DatImag.Data(0))
                    QryTracData(bna.Lcl_lngPID, Lcl_trcNum(mcrTrace.BIS_TRAC1_UDT_RE), 0, last, bna.Trc.UdtReal.Data(0))
                    QryTracData(bna.Lcl_lngPID, Lcl_trcNum(mcrTrace.BIS_TRAC1_UDT_IM), 0, last, bna.Trc.UdtImag.Data(0))
                    make_swr(0, last, bna.Trc.Linmag.Data, bna.Trc.Swr.Data)
                    make_delay(0, last, bna.Trc.Aperture, bna.Trc.FreqTbl, bna.Trc.Phase.Data, bna.Trc.UnWrapPhase.Data, bna.Trc.GrpDelay.Data)
                    ' Y conversions copy the Udt traces into CnvG/CnvB as they are; Z conversions
                    ' compute admittance from the Dat traces.
                    Select Case bna.ZConversion
                        Case mcrZConvMode.BIS_CONV_YTRANS, mcrZConvMode.BIS_CONV_YREFL
                            Array.Copy(bna.Trc.UdtReal.Data, bna.Trc.CnvG.Data, last + 1)
                            Array.Copy(bna.Trc.UdtImag.Data, bna.Trc.CnvB.Data, last + 1)
                        Case mcrZConvMode.BIS_CONV_ZREFL
                            make_YRefl(0, last + 1, bna.Z0, bna.Trc.DatReal.Data, bna.Trc.DatImag.Data, bna.Trc.CnvG.Data, bna.Trc.CnvB.Data)
                        Case mcrZConvMode.BIS_CONV_ZTRANS
                            make_YTrans(0, last + 1, bna.Z0, bna.Trc.DatReal.Data, bna.Trc.DatImag.Data, bna.Trc.CnvG.Data, bna.Trc.CnvB.Data)
                    End Select
                End If
                ' A pending abort is consumed here, so only one poll sees it.
                If bna.Lcl_Abort Then
                    bna.Lcl_Abort = False
                    sweeping = False
                End If
                ' While a recall is active the sweep is reported as ended, even if the counts
                ' differ.
                If RecallFlg Then
                    Return False
                End If
                Return sweeping
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Display
    ''' Trace, Scale, Unit 
    ''' </summary>
    Public Class clsTrace

        ''' <summary>
        ''' Trace data plus display scale. Ref, Pdiv and Pos are kept per channel in five-slot
        ''' arrays; slots 0..3 serve channels 1..4 through the shared Lcl_Ch. The members are
        ''' arrays, so a copied StructTrace shares Data and scale storage with the field it came
        ''' from, and the methods receiving copies still read live data.
        ''' </summary>
        <System.Serializable()> _
        Public Structure StructTrace
            Private ReadOnly _REF() As Single
            Private ReadOnly _DIV() As Single
            Private ReadOnly _POS() As Integer
            Public Unit As Integer
            Public Data() As Single

            ''' <summary>
            ''' Data gets num + 1 elements, and all four channel slots start with the same ref, pdiv
            ''' and pos.
            ''' </summary>
            Public Sub New(ByVal [ref] As Single, ByVal pdiv As Single, ByVal pos As Integer, ByVal num As Integer)
                Me.Data = New Single(num) {}
                Me._REF = New Single(4) {}
                Me._DIV = New Single(4) {}
                Me._POS = New Integer(4) {}

                For i As Integer = 0 To 3 Step 1
                    Me._REF(i) = [ref]
                    Me._DIV(i) = pdiv
                    Me._POS(i) = pos
                Next

                Array.Clear(Me.Data, 0, num)
            End Sub

            Public Sub SetScale(ByVal [ref] As Single, ByVal pdiv As Single, ByVal pos As Single)
                Me.Ref = [ref]
                Me.Pdiv = pdiv
                Me.Pos = pos
            End Sub

            Public Sub GetScale(ByRef [ref] As Single, ByRef pdiv As Single, ByRef pos As Single)
                [ref] = Me.Ref
                pdiv = Me.Pdiv
                pos = Me.Pos
            End Sub


            ''' <summary>
            ''' Indexed by Lcl_Ch - 1, so access before a channel is set (Lcl_Ch = 0) throws
            ''' IndexOutOfRangeException.
            ''' </summary>
            Public Property Ref() As Single
                Get
                    Return _REF(Lcl_Ch - 1)
                End Get
                Set(ByVal value As Single)
                    _REF(Lcl_Ch - 1) = value
                End Set
            End Property


            Public Property Pdiv() As Single
                Get
                    Return _DIV(Lcl_Ch - 1)
                End Get
                Set(ByVal value As Single)
                    ' Zero or negative divisions are replaced by 0.1.
                    If value <= 0 Then value = 0.1
                    _DIV(Lcl_Ch - 1) = value
                End Set
            End Property

            ''' <summary>
            ''' Clamped to 0..100 and stored as Integer, so a fractional position is rounded, with
            ''' halves going to even: 50.5 becomes 50.
            ''' </summary>
            Public Property Pos() As Single
                Get
                    Return _POS(Lcl_Ch - 1)
                End Get
                Set(ByVal value As Single)
                    If value < 0 Then
                        value = 0
                    ElseIf 100 < value Then
                        value = 100
                    End If
                    _POS(Lcl_Ch - 1) = value
                End Set
            End Property

        End Structure

        ''' <summary>
        ''' Initial reference, per-division value and position for each trace; the point arrays hold
        ''' CnstMaxPoint + 1 = 3202 values.
        ''' </summary>
        Public Logmag As New StructTrace(0, 10, 100, CnstMaxPoint)
        Public Linmag As New StructTrace(0, 10, 100, CnstMaxPoint)
        Public Phase As New StructTrace(0, 45, 50, CnstMaxPoint)
        Public UnWrapPhase As New StructTrace(0, 45, 50, CnstMaxPoint)
        Public Real As New StructTrace(0, 1, 50, CnstMaxPoint)
        Public Imag As New StructTrace(0, 1, 50, CnstMaxPoint)

        Public DatReal As New StructTrace(0, 1, 50, CnstMaxPoint)
        Public DatImag As New StructTrace(0, 1, 50, CnstMaxPoint)

        Public UdtReal As New StructTrace(0, 1, 50, CnstMaxPoint)
        Public UdtImag As New StructTrace(0, 1, 50, CnstMaxPoint)

        ''' <summary>
        ''' Group delay starts at 1e-7 s per division, matching make_delay's seconds output.
        ''' </summary>
        Public GrpDelay As New StructTrace(0, 0.0000001, 50, CnstMaxPoint)
        Public Swr As New StructTrace(1, 1, 0, CnstMaxPoint)

        Public ImpR As New StructTrace(50, 10, 50, CnstMaxPoint)
        Public ImpX As New StructTrace(0, 10, 50, CnstMaxPoint)

        Public CnvG As New StructTrace(50, 10, 50, CnstMaxPoint)
        Public CnvB As New StructTrace(0, 10, 50, CnstMaxPoint)

        ''' <summary>
        ''' Filled by QrySourFreqTab on Open and on every settings reload; all point/frequency
        ''' conversions in Fetch read it.
        ''' </summary>
        Public FreqTbl(CnstMaxPoint) As Double
        Public PowrTbl(CnstMaxPoint) As Single

        ''' <summary>
        ''' Percentage of the sweep used as the group-delay window, clamped to 1..50.
        ''' </summary>
        Private Lcl_APERTURE As Integer = 1
        Public Property Aperture() As Integer
            Get
                Return Lcl_APERTURE
            End Get
            Set(ByVal Value As Integer)
                If Value < 1 Then
                    Value = 1
                ElseIf 50 < Value Then
                    Value = 50
                End If
                Lcl_APERTURE = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored only in this object with a tiny positive floor; ClsBNA.Z0 queries and sets the
        ''' instrument separately.
        ''' </summary>
        Private Lcl_Z0 As Single = 50
        Public Property Z0() As Single
            Get
                Return Lcl_Z0
            End Get
            Set(ByVal Value As Single)
                If Value <= 0 Then Value = 0.0000000001
                Lcl_Z0 = Value
            End Set
        End Property

        ''' <summary>
        ''' Resets only the LogMag and Phase scales, and only for the active channel's slot.
        ''' </summary>
        Public Sub preset()
            Logmag.SetScale(0, 10, 100)
            Phase.SetScale(0, 45, 50)
        End Sub


        ''' <summary>
        ''' Outputs of ClsDLD.Meas, 1602 elements each, matching the drive-level segment capacity.
        ''' </summary>
        Public Dld_CI As New StructTrace(5, 1, 50, 1600% + 1%)
        Public Dld_DF As New StructTrace(0, 10, 50, 1600% + 1%)
    End Class

End Class
