using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace R3755A_cs_sample
{
    /// <summary>
    /// Platform Invoke declarations for bis.dll. Every function returns an int error code, and Main
    /// treats any nonzero value as a failure. The first int argument is the connection ID that
    /// BisOpenPacket returns.
    /// </summary>
    class BisApi
    {
        /*定数宣言(マクロ用)*/
        #region Const Define
        public enum mcrOnOff
        {
            BIS_OFF = 0, /* OFF */
            BIS_ON = 1  /* ON */
        };

        /// <summary>
        /// The values are passed as the lngTr trace selector, cast to int, as QryTracData does in
        /// Main.
        /// </summary>
        public enum mcrTrace  //mcrTypecontdef
        {
            BIS_TRAC1_RAW_RE = 0xD0,              /* トレース1 生データ（Real）*/
            BIS_TRAC1_RAW_IM = 0xD1,              /* トレース1 生データ（Imaginary）*/
            BIS_TRAC1_DAT_RE = 0x90,              /* トレース1 補正データ（Real）*/
            BIS_TRAC1_DAT_IM = 0x91,              /* トレース1 補正データ（Imaginary）*/
            BIS_TRAC1_UDT_RE = 0x20,              /* トレース1 演算データ（Real）*/
            BIS_TRAC1_UDT_IM = 0x21,              /* トレース1 演算データ（Imaginary）*/
            BIS_TRAC1_LOGMAG = 0x40,              /* トレース1 Log-Mag. */
            BIS_TRAC1_LINMAG = 0x41,              /* トレース1 Linear-Mag.*/
            BIS_TRAC1_PHASE = 0x50,               /* トレース1 位相*/
            BIS_TRAC1_CAL1 = 0x100,               /* トレース1 キャリブレーション用測定値1 */
            BIS_TRAC1_CAL2 = 0x101,               /* トレース1 キャリブレーション用測定値2 */
            BIS_TRAC1_CAL3 = 0x102                /* トレース1 キャリブレーション用測定値3 */
        };

        public enum mcrSweepTimeStatus
        {
            BIS_SWEEP_MANUAL = 0,
            BIS_SWEEP_AUTO = 1
        };

        /// <summary>
        /// The ACQ values are single bits, so they can be combined. BIS_CAL_ACQ_ALL is 1 + 2 + 4 =
        /// 7, which means Short, Load and Open have all been acquired. BIS_CAL_DONE uses the
        /// separate bit 8.
        /// </summary>
        public enum mcrCalAcquire
        {
            BIS_CAL_UNACQ = 0X00,                   /* uncallibration value acquired */
            BIS_CAL_ACQ1 = 0X01,                    /* Short Correction acquired */
            BIS_CAL_ACQ2 = 0X02,                    /* Load Correction acquired */
            BIS_CAL_ACQ3 = 0X04,                    /* Open Correction acquired */
            /// <summary>
            /// This must stay equal to the sum of the three ACQ bits; if a bit is added, this value
            /// has to change with it.
            /// </summary>
            BIS_CAL_ACQ_ALL = (BIS_CAL_ACQ1 + BIS_CAL_ACQ2 + BIS_CAL_ACQ3), /* Full Correction acquired */
            BIS_CAL_DONE = 0X08                    /* done the callibration data storing */
        };
        public enum mcrCalConnector
        {
            BIS_FEMALE = 0x00,                     /* Female connector type */
            BIS_MALE = 0x01,                      /* Male connector type */
        };
        public enum mcrCalKitType
        {
            BIS_DONTCARE = 0x00,                /* cal kit type Don't care */
            BIS_USERDEFINE = 0x01,              /* User define caribration kit */
            BIS_35MM = 0x02,                    /* cal kit type 3.5mm */
            BIS_35MM_RS = 0x03                  /* cal kit type 3.5mm(high resolution) */
        };

        public enum mcrCalMethod
        {
            BIS_CAL_NORM = 0,                    /* Response Calibration */
            BIS_CAL_TRANS = 1,                    /* Full2Port Calibration */
            BIS_CAL_1PORT = 2                    /* 1Port Calibration */
        };

        public enum mcrSensFuncMeasPort
        {
            BIS_MEAS_R = 0x0000,                    /* R Measurement */
            BIS_MEAS_A = 0x0001,                    /* R/A Measurement */
            BIS_MEAS_AR = 0x0010,                    /* R/A Measurement */
            BIS_MEAS_S11 = 0x0100,                    /* S11 Measurement */
            BIS_MEAS_S21 = 0x0200                    /* S21 Measurement */
        };

        public enum mcrPort
        {
            BIS_PORT1 = 0x0001,                     /* PORT1 */
            BIS_PORT2 = 0x0002,                     /* PORT2 */
        };


        public enum mcrFreqType
        {
            BIS_FREQ_STRSTP = 0,                   /* SweStr/Stp */
            BIS_FREQ_CNTSPN = 1                    /* SweCtr/Span */
        };

        public enum mcrFreqMode
        {
            BIS_FREQ_LIN = 0,                   /* LinearFrequency */
            BIS_FREQ_LOG = 1                   /* LogarithmicFrequency */
        };

        public enum mcrZConvMode
        {
            BIS_CONV_OFF = 0,                     /* convert off */
            BIS_CONV_ZTRANS = 1,                     /* |Z| */
            BIS_CONV_YTRANS = 2,                     /* |Y| */
            BIS_CONV_ZREFL = 3,                     /* Z */
            BIS_CONV_YREFL = 4,                     /* Y */
            BIS_CONV_1DS = 5                      /* Distance to Short */
        };


        #endregion

        /// <summary>
        /// The layout must match the native struct byte for byte. It holds 18 consecutive doubles,
        /// 144 bytes, with no padding at Pack = 4. Reordering or retyping a field shifts every
        /// later field on the native side.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi, Size = 0, Pack = 4)]
        public struct CkitUser
        {
            [MarshalAs(UnmanagedType.R8)]
            public double dblCap_C0;          /* Capacitance C0 value */
            [MarshalAs(UnmanagedType.R8)]
            public double dblCap_C1;          /* Capacitance C1 value */
            [MarshalAs(UnmanagedType.R8)]
            public double dblCap_C2;          /* Capacitance C2 value */
            [MarshalAs(UnmanagedType.R8)]
            public double dblCap_C3;          /* Capacitance C3 value */
            [MarshalAs(UnmanagedType.R8)]
            public double op_del;                     /* Open Standard offset delay value (sec.) */
            [MarshalAs(UnmanagedType.R8)]
            public double op_loss;                    /* Open Standard offset loss value (Ohm/s) */
            [MarshalAs(UnmanagedType.R8)]
            public double op_imp;                     /* Open Standard offset impedance value (Ohm) */
            [MarshalAs(UnmanagedType.R8)]
            public double dblind_L0;          /* Inductance L0 value */
            [MarshalAs(UnmanagedType.R8)]
            public double dblind_L1;          /* Inductance L1 value */
            [MarshalAs(UnmanagedType.R8)]
            public double dblind_L2;          /* Inductance L2 value */
            [MarshalAs(UnmanagedType.R8)]
            public double dblind_L3;          /* Inductance L3 value */
            [MarshalAs(UnmanagedType.R8)]
            public double sh_del;                     /* Short Standard offset delay value (sec.) */
            [MarshalAs(UnmanagedType.R8)]
            public double sh_loss;                    /* Short Standard offset loss value (Ohm/s) */
            [MarshalAs(UnmanagedType.R8)]
            public double sh_imp;                     /* Short Standard offset impedance value (Ohm) */
            [MarshalAs(UnmanagedType.R8)]
            public double lo_res;                     /* Load Standard resistance value (Ohm) */
            [MarshalAs(UnmanagedType.R8)]
            public double lo_del;                     /* Load Standard offset delay value (sec.) */
            [MarshalAs(UnmanagedType.R8)]
            public double lo_loss;                    /* Load Standard offset loss value (Ohm/s) */
            [MarshalAs(UnmanagedType.R8)]
            public double lo_imp;                     /* Load Standard offset impedance value (Ohm) */
        };

        /// <summary>
        /// Sequential with Pack = 4: 2 doubles (16 bytes) + 3 ints (12) + 4 floats (16) = 44 bytes
        /// per segment. Main passes this size to BisSourSeg, so field order and types must not
        /// change.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi, Size = 0, Pack = 4)]
        public struct SourSeg
        {
            [MarshalAs(UnmanagedType.R8)]
            public double dblFreq1;                   /* Start/Center frequency(Hz) */
            [MarshalAs(UnmanagedType.R8)]
            public double dblFreq2;                   /* Stop/Span frequency(Hz) */
            /// <summary>
            /// The meaning of dblFreq1 and dblFreq2 depends on this value. With BIS_FREQ_STRSTP
            /// they are start and stop; with BIS_FREQ_CNTSPN they are center and span.
            /// </summary>
            [MarshalAs(UnmanagedType.I4)]
            public int lngFtype;                      /* Freq Type 0 = Str/Stp, 1 = Cnt/Span */
            [MarshalAs(UnmanagedType.I4)]
            public int lngFmode;                      /* Lin/Log 0 = Lin, 1 = Log */
            [MarshalAs(UnmanagedType.I4)]
            public int lngPntN;                       /* Freqency Point number */
            [MarshalAs(UnmanagedType.R4)]
            public float sngRbw;                      /* Resolution band(Hz) */
            [MarshalAs(UnmanagedType.R4)]
            public float sngPow1;                     /* Port1 Power level */
            [MarshalAs(UnmanagedType.R4)]
            public float sngPow2;                     /* Port2 Power level */
            [MarshalAs(UnmanagedType.R4)]
            public float sngStlTime;                  /* Frequency Settng time */
        };

        /*----------------------------------------------------*/
        /*      BIS API リスト                                */
        /*----------------------------------------------------*/
        /* クエリーコマンド引数設定用変数 */
        /*-------------------------------------------*/
        /*  IP ADDRESS SET/GET                       */
        /*-------------------------------------------*/
        /*  BisOpenPacket()         パケット通信開始          */
        /* IN    *strBD       コマンドポート               */
        /* IN    *strIP       IPアドレス                   */
        /* OUT   *lngID       パケット通信ＩＤ             */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisOpenPacket(string strIP, string strBD, ref int lngID);
        /*  BisClosePacket()        パケット通信終了          */
        /* IN    lngID        パケット通信ＩＤ             */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisClosePacket(int lngID);

        /*  BisGetIP()              IPアドレスの取得          */
        /*  IN   *strCmpName        コンピュータ名            */
        /*  OUT  *lngIpAddr         4byte数値(unsigned long)  */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisGetIP(string strCmpName, ref int lngIpAddr);
        /*  IN   *strCmpName        コンピュータ名            */
        /*  OUT  *strIpAddr         ex("127.0.0.1")           */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisGetIpStr(string strCmpName, ref string strIpAddr);

        /*-------------------------------------------*/
        /*  SYSTEM CONTROL SET GET RESET             */
        /*-------------------------------------------*/
        /*  BisAbor()               ソフトウェア強制中断      */
        /*  IN   lngPID                                       */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisAbor(int lngPID);
        /*  BisCalcTranImpCimp()    Conversion入力値          */
        /*  IN   lngPID                                       */
        /*  IN   dblZ0              特性インピーダンス        */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisCalcTranImpCimp(int lngPID, double dblZ0);

        /*  QryCalcTranImpCimp()    Conversion入力値照会      */
        /*  IN   lngPID                                       */
        /*  OUT  *pdblZ0            特性インピーダンス        */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryCalcTranImpCimp(int lngPID, ref double dblZ0);

        /*  BisCalcTranImpType()    Conversion型              */
        /*  IN   lngPID                                       */
        /*  IN   lngType            BIS_CONV_OFF              */
        /*                          BIS_CONV_ZTRANS           */
        /*                          BIS_CONV_YTRANS           */
        /*                          BIS_CONV_ZREFL            */
        /*                          BIS_CONV_YREFL            */
        /*                          BIS_CONV_1DS              */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisCalcTranImpType(int lngPID, int lngType);
        /*  QryCalcTranImpType()    Conversion型 照会         */
        /*  IN   lngPID                                       */
        /*  OUT   *lngType          0:BIS_CONV_OFF            */
        /*                          1:BIS_CONV_ZTRANS         */
        /*                          2:BIS_CONV_YTRANS         */
        /*                          3:BIS_CONV_ZREFL          */
        /*                          4:BIS_CONV_YREFL          */
        /*                          5:BIS_CONV_1DS            */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryCalcTranImpType(int lngPID, ref int lngType);
        /*  QryFetcFreq()           周波数値 照会             */
        /*  IN      Ch               チャネル                 */
        /*  IN      lngPntN          ポイント数又はセグメント */
        /*  OUT    *dblFreq          周波数値                 */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryFetcFreq(int lngID, int lngCh, int lngPntN, ref double dblFreq);

        /*  QryFetcPoin()           ポイント数 照会           */
        /*  IN     Ch                チャネル                 */
        /*  IN      dblFreq          周波数値                 */
        /*  OUT    *lngPntN          ポイント数又はセグメント */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryFetcPoin(int lngID, int lngCh, double dblFreq, ref int lngPntN);

        /*  QryFetcMax()            掃引データ最大値照会      */
        /*  IN      Tr               トレース                 */
        /*  IN      lngStrPnt        レンジ開始ポイント       */
        /*  IN      lngStpPnt        レンジ終了ポイント       */
        /*  OUT    *dblMaxV          最大値                   */
        /*  OUT    *dblMaxF          最大値時の周波数         */
        /*  OUT    *lngMaxP          最大値時のポイント       */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryFetcMax(int lngID, int lngTr, int lngStrPnt, int lngStpPnt, ref double dblMaxV, ref double dblMaxF, ref int lngMaxP);

        /*  QryFetcMin()            掃引データ最小値照会      */
        /*  IN      Tr               トレース                 */
        /*  IN      lngStrPnt        レンジ開始ポイント       */
        /*  IN      lngStpPnt        レンジ終了ポイント       */
        /*  OUT    *dblMaxV          最小値                   */
        /*  OUT    *dblMaxF          最小値時の周波数         */
        /*  OUT    *lngMaxP          最小値時のポイント       */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryFetcMin(int lngID, int lngTr, int lngStrPnt, int lngStpPnt, ref double dblMaxV, ref double dblMaxF, ref int lngMaxP);

        /*  QryFetcTarg()           指定値照会                */
        /*  IN      Tr               トレース                 */
        /*  IN      lngStrPnt        レンジ開始ポイント       */
        /*  IN      lngStpPnt        レンジ終了ポイント       */
        /*  IN      dblTgt           指定値                   */
        /*  OUT    *Freq             指定値周波数値           */
        /*  OUT    *lngPleft         左側に見つかった時の位置 */
        /*  OUT    *lngPright        右側に見つかった時の位置 */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryFetcTarg(int lngID, int lngTr, int lngStrPnt, int lngStpPnt, double dblTgt, ref double dblFreq, ref int lngPleft, ref int lngPright);

        /*  QryFetcVal()            測定データ指定照会        */
        /*  IN      Tr               トレース                 */
        /*  IN      lngPntN          プロットのポイント       */
        /*  OUT    *dblValue         測定データ値             */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryFetcVal(int lngID, int lngTr, int lngPntN, ref double dblValue);

        /*  QryFetcCval()           測定データ周波数指定照会  */
        /*  IN       Tr              トレース                 */
        /*  IN      dblFreq          指定した周波数値         */
        /*  OUT     *dblValue         測定データ値             */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryFetcCval(int lngID, int lngTr, double dblFreq, ref double dblValue);

        /*  QryFetcFL()             指定値周波数照会          */
        /*  IN      Tr               トレース                 */
        /*  IN      lngStrPnt        レンジ開始ポイント       */
        /*  IN      lngStpPnt        レンジ終了ポイント       */
        /*  IN      dblCL            CL検出レベル[dB]         */
        /*  IN      dblFL            FL検出レベル[dB]         */
        /*  IN      dblCL_AnyVal     CL変位[dB]               */
        /*  IN      dblFL_AnyVal     FL変位[dB]               */
        /*  OUT    *dblTarget_FL     検出ポイント周波数値     */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryFetcFL(int lngPID, int lngCh, int lngStrPnt, int lngStpPnt, double dblCL, double dblFL, double dblCL_AnyVal, double dblFL_AnyVal, ref double dblTarget_FL);

        /*  BisInitCont()           継続掃引モード 設定       */
        /*  IN      lngID                                     */
        /*  IN      lngOnoff         0:SINGLE 1:REPEAT        */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisInitCont(int lngID, int lngOnoff);

        /*  QryInitCont()           継続掃引モード 照会       */
        /*  IN      lngID                                     */
        /*  OUT    *lngOnoff         0:SINGLE 1:REPEAT        */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryInitCont(int lngID, ref int lngOnoff);

        /*  BisInitImm()            単位データ取込する        */
        /*  IN      lngID                                     */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisInitImm(int lngID);
        /*  BisInitImmPart()        部分単位データ取込する    */
        /*  IN      lngID                                     */
        /*  IN      lngStrPnt        取込開始ポイント         */
        /*  IN      lngStpPnt        取込終了ポイント         */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisInitImmPart(int lngID, int lngStrPnt, int lngStpPnt);
        /*  BisInitWai()            動作完了待機する          */
        /*  IN      lngID                                     */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisInitWai(int lngID);

        /*  BisMeasAct()            アクティブチャンネル 設定 */
        /*  IN      lngID                                     */
        /*  IN      lngCh            Ch番号                   */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisMeasAct(int lngID, int lngCh);

        /*  QryMeasAct()            アクティブチャンネル 照会 */
        /*  IN      lngID                                     */
        /*  OUT    *lngCh            Ch番号                   */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryMeasAct(int lngID, ref int lngCh);

        /*  BisPioOut()             TTL出力パラレルポイント設定*/
        /*  IN      lngID                                     */
        /*  IN      lngData          BT5マトリックススイッチ値*/
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisPioOut(int lngPID, int lngData);
        /*  QryPioIn()              TTL入力パラレルポイント参照*/
        /*  IN      lngID                                     */
        /*  OUT     *lngData         BT5マトリックススイッチの*/
        /*  値                                                */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryPioIn(int lngPID, ref int lngData);

        /*  BisSensCorrCollMeth()              補正方法 設定          */
        /*  IN      lngID                                             */
        /*  IN      lngCalMeth     0: Response                        */
        /*                         1: Full 2 Port                     */
        /*                         2: One Port(Refrection)            */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrCollMeth(int lngPID, int lngCalMeth);

        /*  QrySensCorrCollMeth()              補正方法 照会          */
        /*  IN      lngID                                             */
        /*  OUT     *lngCalMeth     0: Response                       */
        /*                          1: Full 2 Port                    */
        /*                          2: One Port(Refrection)           */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrCollMeth(int lngPID, ref int lngCalMeth);

        /*  BisSensCorrColl()                  補正データ取込 実行    */
        /*  IN      lngID                                             */
        /*  IN      lngAcqId       1: Short                           */
        /*                         2: Load                            */
        /*                         4: Open                            */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrColl(int lngPID, int lngAcqId);

        /*  BisSensCorrCollSave()              保存                   */
        /*  IN      lngID                                             */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrCollSave(int lngPID);

        /*  BisSensCorrCollDel()               補正データクリア 実行  */
        /*  IN      lngID                                             */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrCollDel(int lngPID);

        /*  BisSensCorrCsetStat()              Cal Kit 設定           */
        /*  IN      lngID                                             */
        /*  IN      lngOnoff       1:Cal-Kit-Definition               */
        /*                         0:User define                      */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrCsetStat(int lngPID, int lngOnoff);

        /*  QrySensCorrCsetStat()              Cal Kit 照会           */
        /*  IN      lngID                                             */
        /*  OUT     *lngOnoff      1:Cal-Kit-Definition               */
        /*                         0:User define                      */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrCsetStat(int lngPID, ref int lngOnoff);

        /*  BisSensCorrCkitDefOpen()           個別設定 Open          */
        /*  IN      lngID                                             */
        /*  IN      dblRs          offset resistance value varus 0    */
        /*  IN      dblLs          offset inductance value            */
        /*  IN      dblCp          offset capacitance value           */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrCkitDefOpen(int lngPID, double dblRs, double dblLs, double dblCp);

        /*  QrySensCorrCkitDefOpen()           個別照会 Open          */
        /*  IN      lngID                                             */
        /*  OUT     *dblRs         offset resistance value varus 0    */
        /*  OUT     *dblLs         offset inductance value            */
        /*  OUT     *dblCp         offset capacitance value           */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrCkitDefOpen(int lngPID, ref double dblRs, ref double dblLs, ref double dblCp);

        /*  BisSensCorrCkitDefShor()           個別設定 Short         */
        /*  IN      lngID                                             */
        /*  IN      dblRs          offset resistance value varus 0    */
        /*  IN      dblLs          offset inductance value            */
        /*  IN      dblCp          offset capacitance value           */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrCkitDefShor(int lngPID, double dblRs, double dblLs, double dblCp);

        /*  QrySensCorrCkitDefShor()           個別照会 Short         */
        /*  IN      lngID                                             */
        /*  OUT     *dblRs        offset resistance value varus 0     */
        /*  OUT     *dblLs        offset inductance value             */
        /*  OUT     *dblCp        offset capacitance value            */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrCkitDefShor(int lngPID, ref double dblRs, ref double dblLs, ref double dblCp);

        /*  BisSensCorrCkitDefLoad()           個別設定 Load          */
        /*  IN      lngID                                             */
        /*  IN      dblRs         offset resistance value varus 0     */
        /*  IN      dblLs         offset inductance value             */
        /*  IN      dblCp         offset capacitance value            */
        /*  戻り値 = エラーコード                             */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrCkitDefLoad(int lngPID, double dblRs, double dblLs, double dblCp);

        /*  QrySensCorrCkitDefLoad()           個別照会 Load          */
        /*  IN      lngID                                             */
        /*  OUT     *dblRs         offset resistance value varus 0    */
        /*  OUT     *dblLs         offset inductance value            */
        /*  OUT     *dblCp         offset capacitance value           */
        /*  C 戻り値 = エラーコード                            */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrCkitDefLoad(int lngPID, ref double dblRs, ref double dblLs, ref double dblCp);

        /*  BisSensFunc()                      測定方法設定                   */
        /*  IN      lngPID                                                    */
        /*  IN      lngFunc      定数mcrSensFuncMeasPort参照                  */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int BisSensFunc(int lngPID, int lngFunc);

        /*  QrySensFunc()                      測定方法 照会                  */
        /*  IN      lngPID                                                    */
        /*  OUT     *lngFunc     定数mcrSensFuncMeasPort参照                  */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int QrySensFunc(int lngPID, ref int lngFunc);

        /*  BisSensCorrCkitUser()              個別設定 User             */
        /*  IN      lngID                                                */
        /*  IN      lngPort        1: Port1 2: Port2                     */
        /*  IN      usrCKit*                                             */
        /*  IN      lngSize                                              */
        /*  戻り値 = エラーコード                                */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrCkitUser(
          int lngPID,
          int lngPort,
          [In] CkitUser[] UsrCKit,
          int lngSize
        );

        /*  QrySensCorrCkitUser()              個別照会 User                   */
        /*  IN      lngID                                                      */
        /*  IN      lngPort        1: Port1 2: Port2                           */
        /*  OUT     *usrCKit       user calibration kit structure              */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrCkitUser(int lngPID, int lngPort, [Out] CkitUser[] UsrCKit);


        /*  BisSensCorrCkitType()              Connector型設定                */
        /*  IN      lngID                                                      */
        /*  IN      lngPort        1: Port1 2: Port2                           */
        /*  IN      lngConnector   0: Female Standard                          */
        /*                         1: Mole Standard                            */
        /*  IN      lngCkitType    0: Don't care                               */
        /*                         1: User define                              */
        /*                         2: 3.5mm                                    */
        /*                         3: 3.5mm(HighReso)                          */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrCkitType(int lngPID, int lngPort, int lngConnector, int lngCkitType);
        /*  QrySensCorrCkitType()              Connector型 照会               */
        /*  IN      lngID                                                      */
        /*  IN      lngPort        1: Port1 2: Port2                           */
        /*  OUT     *lngConnector   0: Female Standard                         */
        /*                          1: Mole Standard                           */
        /*  OUT     *lngCkitType    0: Don't care                              */
        /*                          1: User define                             */
        /*                          2: 3.5mm                                   */
        /*                                              3: 3.5mm(HighReso)                  */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrCkitType(int lngPID, int lngPort, ref int lngConnector, ref int lngCkitType);

        /*  BisSensCorrPortExtStat()           Port Ext.実施有無 設定         */
        /*  IN      lngID                                                     */
        /*  IN      lngOnoff        1:Port Ext. Done                          */
        /*                          0:Port Ext. not Done                      */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrPortExtStat(int lngPID, int lngOnoff);

        /*  QrySensCorrPortExtStat()           Port Ext.実施有無 照会         */
        /*  IN      lngID                                                     */
        /*  OUT      *lngOnoff       1:Port Ext. Done                         */
        /*                           0:Port Ext. not Done                     */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrPortExtStat(int lngPID, ref int lngOnoff);

        /*  BisSensCorrPortExtTime()           PortExt. Time設定             */
        /*  IN      lngID                                                    */
        /*  IN      lngPort        1: Port1 2: Port2                         */
        /*  IN      dblTime        Time 値[sec]                              */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrPortExtTime(int lngPID, int lngPort, double dblTime);

        /*  QrySensCorrPortExtTime()           PortExt. Time照会             */
        /*  IN      lngID                                                    */
        /*  IN      lngPort        1: Port1 2: Port2                         */
        /*  OUT     *dblTime       Time 値[sec]                              */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrPortExtTime(int lngPID, int lngPort, ref double dblTime);

        /*  BisSensCorrPortExtDist()           PortExt. Distance設定          */
        /*  IN      lngID                                                     */
        /*  IN      lngPort        1: Port1 2: Port2                          */
        /*  IN      dblDist        Distance 値[m]                             */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrPortExtDist(int lngPID, int lngPort, double dblDist);

        /*  QrySensCorrPortExtDist()           PortExt. Distance照会          */
        /*  IN      lngID                                                     */
        /*  IN      lngPort        1: Port1 2: Port2                          */
        /*  OUT     *dblDist       Distance 値[m]                             */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrPortExtDist(int lngPID, int lngPort, ref double dblDist);

        /*  BisSensCorrEdelStat()              E.Delay実施有無 設定           */
        /*  IN      lngID                                                     */
        /*  IN      lngOnoff        1:E.Delay Done                            */
        /*                          0:E.Delay not Done                        */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrEdelStat(int lngPID, int lngOnoff);

        /*  QrySensCorrEdelStat()              E.Delay実施有無 照会           */
        /*  IN      lngID                                                     */
        /*  OUT     *lngOnoff       1:E.Delay Done                            */
        /*                          0:E.Delay not Done                        */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrEdelStat(int lngPID, ref int lngOnoff);

        /*  BisSensCorrEdelTime()              E.Delay Time設定              */
        /*  IN      lngID                                                    */
        /*  IN      lngFunc        0:S11                                     */
        /*                         1:S21                                     */
        /*  IN      dblTime        Delay Time 値[sec]                        */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrEdelTime(int lngPID, int lngFunc, double dblTime);

        /*  QrySensCorrEdelTime()              E.Delay Time照会              */
        /*  IN      lngID                                                    */
        /*  IN      lngFunc        0:S11                                     */
        /*                         1:S21                                     */
        /*  OUT     *dblTime       Delay Time 値[sec]                        */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrEdelTime(int lngPID, int lngFunc, ref double dblTime);

        /*  BisSensCorrEdelDist()              E.Delay Distance設定          */
        /*  IN      lngID                                                    */
        /*  IN      lngFunc        0:S11                                     */
        /*                         1:S21                                     */
        /*  IN      dblDist        Distance 値[m]                            */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrEdelDist(int lngPID, int lngFunc, double dblDist);
        /*  QrySensCorrEdelDist()              E.Delay Distance照会          */
        /*  IN      lngID                                                    */
        /*  IN      lngFunc        0:S11                                     */
        /*                         1:S21                                     */
        /*  OUT     *dblDist       Distance 値[m]                            */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrEdelDist(int lngPID, int lngFunc, ref double dblDist);

        /*  BisSensCorrOffsStat()              Phase Offset実施有無設定       */
        /*  IN      lngID                                                     */
        /*  IN      lngOnoff        1:Phase Offset  Done                      */
        /*                          0:Phase Offset  not Done                  */
        /*             IN      lngID                                             */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrOffsStat(int lngPID, int lngOnoff);

        /*  QrySensCorrOffsStat()              Phase Offset実施有無 照会      */
        /*  IN      lngID                                                     */
        /*  OUT     *lngOnoff       1:Phase Offset Done                       */
        /*                          0:Phase Offset not Done                   */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrOffsStat(int lngPID, ref int lngOnoff);

        /*  BisSensCorrOffsPhas()              Phase Offset設定               */
        /*  IN      lngID                                                    */
        /*  IN      lngFunc        0:S11                                     */
        /*                         1:S21                                     */
        /*  IN      dblDist        Phase Offset [deg]                        */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrOffsPhas(int lngPID, int lngFunc, double dblDeg);

        /*  QrySensCorrOffsPhas()              Phase Offset照会               */
        /*  IN      lngID                                                    */
        /*  IN      lngFunc        0:S11                                     */
        /*                         1:S21                                     */
        /*  OUT     *dblDist       Phase Offset [deg]                        */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrOffsPhas(int lngPID, int lngFunc, ref double dblDeg);

        /*  BisSensCorrSlopPhas()              Phase Slope設定                */
        /*  IN      lngID                                                    */
        /*  IN      lngFunc        0:S11                                     */
        /*                         1:S21                                     */
        /*  IN      dblDist        Phase Offset [deg]                        */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrSlopPhas(int lngPID, int lngFunc, double dblDeg);

        /*  QrySensCorrSlopPhas()              Phase Slope照会                */
        /*  IN      lngID                                                    */
        /*  IN      lngFunc        0:S11                                     */
        /*                         1:S21                                     */
        /*  OUT     *dblDist       Phase Offset [deg]                        */
        /*  戻り値 = エラーコード                                 */
        [DllImport("bis.dll")]
        public static extern int QrySensCorrSlopPhas(int lngPID, int lngFunc, ref double dblDeg);


        /*  BisSensCorrRVelCoax()              DistanceToFault Velocity設定   */
        /*  IN      lngID                                                     */
        /*  IN      dblVf                       [%]                           */
        /*  戻り値 = エラーコード                                  */
        [DllImport("bis.dll")]
        public static extern int BisSensCorrRVelCoax(int lngPID, double dblVf);
        [DllImport("bis.dll")]
        public static extern int QrySensCorrRVelCoax(int lngPID, ref double dblVf);

        /*  BisSourSeg()            掃引周波数のセグメント設定*/
        /*  IN      lngID                                     */
        /*  IN      Ch                                        */
        /*  IN      *Stim                                     */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisSourSeg(int lngPID, [In] SourSeg[] Stim, int lngSize);
        [DllImport("bis.dll")]
        public static extern int QrySourSeg(int lngPID, [Out] SourSeg[] Stim);

        /*  QrySourSegCoun()        掃引周波数のセグメント数参照*/
        /*  IN      lngID                                     */
        /*  OUT    *lngNum           セグメント数             */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QrySourSegCoun(int lngPID, ref int lngNum);

        /*  QrySourFreqTab()        周波数テーブル参照        */
        /*  IN      lngID                                     */
        /*  IN      Ch                Ch番号                  */
        /*  OUT    *dblFreq           周波数テーブル          */
        /*              による                                 */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QrySourFreqTab(int lngPID, int lngCh, [Out] double[] dblFreq);

        /*  QrySourPowTab()         出力テーブル参照          */
        /*  IN      lngID                                     */
        /*  IN      Ch                CH番号                  */
        /*  OUT    *fltPow                                    */
        /*              by Version1.40                        */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QrySourPowTab(int lngPID, int lngCh, [Out] float[] fltPow);

        /*  BisSourSweTime()        掃引時間モード 設定       */
        /*  IN      lngID                                     */
        /*  IN      lngOnoff         1:掃引時間 Auto  0:Manual*/
        /*  IN      dblSimeSec       1 sweep time AutoOff時   */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisSourSweTime(int lngPID, int lngOnoff, double dblSimeSec);

        /*  QrySourSweTime()        掃引時間モード 照会       */
        /*  IN      lngID                                     */
        /*  OUT     *lngOnoff        1:掃引時間 Auto  0:Manual*/
        /*  OUT    *dblSimeSec       1 sweep time AutoOff時   */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QrySourSweTime(int lngPID, ref int lngOnoff, ref double dblSimeSec);

        /*  BisSourSegTab()         Dividユーザーテーブル設定 */
        /*  IN      lngID                                     */
        /*  IN      lngCh            Channel ( BIS_CH1 固定 ) */
        /*  IN      *byteSeg         User Table               */
        /*  IN      lngSize                                   */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisSourSegTab(int lngPID, int lngCh, [In] byte[] byteSeg, int lngSize);

        /*  QrySourSegTab()         ユーザーテーブル参照      */
        /*  IN      lngID                                     */
        /*  IN      lngCh            Channel ( BIS_CH1 固定 ) */
        /*  OUT    *byteSeg         User Table               */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QrySourSegTab(int lngPID, int lngCh, [Out] byte[] byteSeg);


        /*  QryStatOper()           動作状態 照会             */
        /*  IN      lngID                                     */
        /*  OUT    *lngStat          動作状態                 */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryStatOper(int lngPID, ref int lngStat);

        /*  QryStatSweCoun()        掃引終了ポイント 照会     */
        /*  IN      lngID                                     */
        /*  OUT    *lngEndP          掃引終了ポイント         */
        /*  OUT    *lngTotP          掃引するポイント数       */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryStatSweCoun(int lngPID, ref int lngEndP, ref int lngTotP);

        [DllImport("bis.dll")]
        public static extern int QryStatThermo(int lngPID, ref float temp);

        /*  BisSystPres()           本体初期値を設定する      */
        /*  IN      lngID                                     */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisSystPres(int lngPID);

        /*  QrySystErr()            エラー数を照会する        */
        /*  IN      lngID                                     */
        /*  IN      *lngNo           エラー数                 */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QrySystErr(int lngPID, ref int lngNo);

        /*  QrySystIden()           機器ID参照                */
        /*  IN      lngID                                     */
        /*  OUT    *strIdn          機器ID                   */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QrySystIden(int lngPID, ref string strIdn);

        /*  BisTracData()           掃引データ設定する        */
        /*  IN      lngID                                     */
        /*  IN      Tr                                        */
        /*  IN      lngStrP          取込開始ポイント         */
        /*  IN      lngStpP          取込終了ポイント         */
        /*  IN     *fltBuff          測定データ               */
        /*  IN      lngSize                                   */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisTracData(int lngPID, int lngTr, int lngStrP, int lngStpP, [In, Out] float[] fltBuff, int lngSize);

        /*  QryTracData()           掃引データ照会する        */
        /*  IN      lngID                                     */
        /*  IN      Tr                                        */
        /*  IN      lngStrP          取込開始ポイント         */
        /*  IN      lngStpP          取込終了ポイント         */
        /*  OUT    *fltBuff          測定データ               */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryTracData(int lngPID, int lngTr, int lngStrP, int lngStpP, [In, Out] float[] fltBuff);

        /*  BisTrigSour()           ソースホールド設定        */
        /*  IN      lngID                                     */
        /*  IN      lngOnOff         マルチ固定 0             */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int BisTrigSour(int lngPID, int lngTrig, int lngPattern);
        /*  QryTrigSour()           ソースホールド参照        */
        /*  IN      lngID                                     */
        /*  OUT    *lngOnOff         マルチ固定 0             */
        /*  戻り値 = エラーコード                     */
        [DllImport("bis.dll")]
        public static extern int QryTrigSour(int lngPID, ref int lngTrig, ref int lngPattern);



    }

    class Program
    {
        /// <summary>
        /// Sequence: open the connection, set one sweep segment, start a single acquisition, poll
        /// until the last point is done, read the Log-Mag trace, print it, and close. Each failure
        /// after the open is turned into an exception so that the catch block closes the
        /// connection.
        /// </summary>
        static void Main(string[] args)
        {
            int err;
            // ID keeps the value 0 until BisOpenPacket succeeds, and the catch block closes
            // whatever ID holds.
            int ID = 0;

            try
            {
                err = BisApi.BisOpenPacket("127.0.0.1", "0", ref ID);
                // The return here happens before any connection exists, so it skips BisClosePacket
                // on purpose.
                if (err != 0)
                {
                    Console.WriteLine("BisOpenPacket Error !! (code = " + err + ")");
                    return;
                }

                /***** define SweepParam *****/
                int pnum = 401;
                // A single segment: a logarithmic sweep from 1 MHz to 9 MHz in start/stop form,
                // with 401 points, 0 for both port power levels, a 10 kHz resolution bandwidth and
                // no settling time.
                BisApi.SourSeg[] seg = {
          new BisApi.SourSeg { dblFreq1 = 1e6,
                               dblFreq2 = 9e6,
                               lngFmode = (int)(BisApi.mcrFreqMode.BIS_FREQ_LOG),
                               lngFtype = (int)(BisApi.mcrFreqType.BIS_FREQ_STRSTP),
                               lngPntN  = pnum,
                               sngPow1  = 0,
                               sngPow2  = 0,
                               sngRbw   = 10000,
                               sngStlTime = 0}
        };

                // The last argument is a byte count, not an element count. For one segment it is
                // 44 × 1 = 44.
                err = BisApi.BisSourSeg(ID, seg, Marshal.SizeOf(typeof(BisApi.SourSeg)) * seg.Length);
                if (err != 0)
                {
                    Console.WriteLine("BisSourSeg Error !! (code = " + err + ")");
                    // The exception carries no information, because the message is already
                    // printed. It only transfers control to the catch block, which closes the
                    // connection.
                    throw new System.Exception();
                }
                // Starts the acquisition. The loop below waits for it instead of blocking inside
                // the library.
                err = BisApi.BisInitImm(ID);
                if (err != 0)
                {
                    Console.WriteLine("BisInitImm Error !! (code = " + err + ")");
                    throw new System.Exception();
                }
                int EndPnt = 0;
                do
                {
                    // pnum is passed by ref and is overwritten with the total point count the
                    // instrument reports. From here on, the loop bound, the buffer size and the
                    // read range all follow that reported value, not the 401 requested above.
                    err = BisApi.QryStatSweCoun(ID, ref EndPnt, ref pnum);
                    if (err != 0)
                    {
                        Console.WriteLine("QryStatSweCoun Error !! (code = " + err + ")");
                        throw new System.Exception();
                    }
                    // A 10 ms pause between status queries keeps the poll from flooding the
                    // connection.
                    Thread.Sleep(10);
                } while (EndPnt < pnum);

                // The buffer holds exactly pnum floats, matching the inclusive range 0 to pnum − 1
                // requested below. For 401 points that is indices 0 to 400.
                var res = new float[pnum];
                // Reads the Log-Mag trace of trace 1 over the whole sweep into res. The native
                // side writes pnum floats, so res must not be shorter than the range.
                err = BisApi.QryTracData(ID, (int)BisApi.mcrTrace.BIS_TRAC1_LOGMAG, 0, pnum - 1, res);
                if (err != 0)
                {
                    Console.WriteLine("QryTracData Error !! (code = " + err + ")");
                    throw new System.Exception();
                }

                for (int i = 0; i < pnum; ++i)
                {
                    Console.WriteLine(res[i]);
                }

                // Closes the connection on the success path. A failure here is only reported,
                // because nothing is left to clean up.
                err = BisApi.BisClosePacket(ID);
                if (err != 0)
                {
                    Console.WriteLine("BisClosePacket Error !! (code = " + err + ")");
                }
            }
            catch (System.Exception)
            {
                // Closes the connection on every failure after the open. The exception is not
                // rethrown, so the program ends normally after the messages are printed.
                err = BisApi.BisClosePacket(ID);
                if (err != 0)
                {
                    Console.WriteLine("BisClosePacket Error !! (code = " + err + ")");
                }
            }
        }
    }
}
