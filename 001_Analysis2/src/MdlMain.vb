''' <summary>
''' Holds application-wide state: SI prefix scale factors, frequency format strings, the selected
''' board index with its array of ClsBNA instances, the current sweep and marker settings, and the
''' default DLD measurement condition. Marker positions and frequencies in StructCurrent stay in
''' step by calling into Bna(BdId), so BdId must select a populated board before any marker is set
''' or preset. ErrorMsg maps ErrCode values to display text. CommonUtil supplies a deep copy done by
''' serialization.
''' </summary>
Module MdlMain

    ''' <summary>
    ''' Multiply a value in a prefixed unit by these to get base units, e.g. 5 ms * mcrUnit_m =
    ''' 0.005 s.
    ''' </summary>
    Public Const mcrUnit_s As Double = 1
    Public Const mcrUnit_m As Double = 0.001
    Public Const mcrUnit_u As Double = 0.000001
    Public Const mcrUnit_n As Double = 0.000000001
    Public Const mcrUnit_p As Double = 1.0E-12
    Public Const mcrUnit_f As Double = 1.0E-15

    ''' <summary>
    ''' Reciprocals of the mcrUnit_ factors; multiply a base-unit value by one to express it in that
    ''' prefix, e.g. 0.005 s * mcrMultiple_m = 5.
    ''' </summary>
    Public Const mcrMultiple_s As Double = 1
    Public Const mcrMultiple_m As Double = 1000
    Public Const mcrMultiple_u As Double = 1000000
    Public Const mcrMultiple_n As Double = 1000000000
    Public Const mcrMultiple_p As Double = 1000000000000
    Public Const mcrMultiple_f As Double = 1000000000000000

    ''' <summary>
    ''' Each format shows at least one decimal and up to 10, 7 or 4 places, e.g. 12.34567 with
    ''' fmtkHz gives "12.3457".
    ''' </summary>
    Public Const fmtGHz As String = "#0.0#########"
    Public Const fmtMHz As String = "#0.0######"
    Public Const fmtkHz As String = "#0.0###"


    '/****************************************************************************
    '	共通定数
    '****************************************************************************/
    Public strAppName As String

    Public brnDrawingLoop As Boolean = False

    'ｲﾝｽﾀﾝｽ
    Public BdId As Integer                        'ボードID  1〜9

    ''' <summary>
    ''' Shared settings object for the whole application.
    ''' </summary>
    Public Ini As ClsIni

    '/****************************************************************************
    '	インスタンス
    '****************************************************************************/
    Public Bna(8) As ClsBNA

    '/****************************************************************************
    '	変数
    '****************************************************************************/
    '-------------------------------------------------
    ' 設定状態
    '-------------------------------------------------
    Public Current As New StructCurrent(3)

    ''' <summary>
    ''' Lives in the module field Current, so methods called on Current change the shared copy in
    ''' place.
    ''' </summary>
    Public Structure StructCurrent
        ''LINEAR SWEEP状態 :FREQUECY=0, POWER=1, TIME=2, CW =3
        Public SweepMode As Integer

        ''マーカ状態
        Public MkrActiveNum As Integer          '現在アクティブなマーカ番号
        ''' <summary>
        ''' Stays Nothing until SetNumbOfMkrs runs; the constructor does not allocate it, and every
        ''' method below indexes it.
        ''' </summary>
        Public Mkr() As StructMkr               '0-n　　アクティブなマーカ番号
        Structure StructMkr
            Public Enable As Boolean
            ''' <summary>
            ''' Public backing fields; writing _Posi or _freq directly skips the sync done by the
            ''' properties, leaving the two values out of step.
            ''' </summary>
            Public _Posi As Double
            Public _freq As Double

            Public Property Posi As Double
                Set(value As Double)
                    _Posi = value
                    ' Derives the matching frequency from the active board, so Bna(BdId) must not
                    ' be Nothing.
                    _freq = Bna(BdId).Fetch.Point2Freq(_Posi)

                End Set
                Get
                    Return _Posi
                End Get
            End Property

            Public Property Freq As Double
                Set(value As Double)
                    _freq = value
                    ' The inverse of the Posi setter: the board turns the frequency back into a
                    ' point position.
                    _Posi = Bna(BdId).Fetch(value)
                End Set
                Get
                    Return _freq
                End Get
            End Property

        End Structure

        ''
        Public IfRbw As Integer

        ''現在の選択セグメント数
        Public SegCnt As Integer

        ''リブルマーカの設定
        Public Ripple As structRipple
        Structure structRipple
            Public ThresHold As Single
            Public MaxCt As Integer
            Public MinCt As Integer
        End Structure

        '-------------------------------------------------
        '	インライン関数 宣言
        '-------------------------------------------------
        Public Sub SetNumbOfMkrs(x As Integer)
            ' Allocates indices 0..x, so x markers are usable from index 1, and keeps existing
            ' entries when resized.
            ReDim Preserve Mkr(x)
        End Sub

        ''' <summary>
        ''' Always returns 0. x must lie within 0..UBound(Mkr).
        ''' </summary>
        Public Function MkrSetActive(ByVal x As Integer, ByVal bflg As Boolean) As Integer
            MkrSetActive = 0
            Dim active = 0
            Me.Mkr(x).Enable = bflg
            If bflg = True Then
                Me.MkrActiveNum = x
                ' Self-assignment runs the Posi setter, refreshing _freq against the board's
                ' current sweep.
                Me.Mkr(x).Posi = Me.Mkr(x).Posi
            Else
                ' On disable, the first enabled marker from index 1 upward becomes active; if none
                ' is enabled, MkrActiveNum falls back to 0. Index 0 is never chosen by this scan.
                For ii = 1 To UBound(Me.Mkr)
                    If (Me.Mkr(ii).Enable) Then
                        active = ii
                        Exit For
                    End If
                Next
                Me.MkrActiveNum = active
            End If
        End Function

        ''' <summary>
        ''' Throws if Mkr has not been allocated, because UBound needs an array.
        ''' </summary>
        Public Sub preset()
            SegCnt = 0
            MkrActiveNum = 0
            For ii = 1 To UBound(Mkr)
                Mkr(ii).Enable = False
                ' Assigning through Posi also resets each marker's frequency to whatever the board
                ' returns for point 0.
                Mkr(ii).Posi = 0
            Next
        End Sub

        '----- 変数の初期化 -----
        Sub New(x As Integer)
            ' The constructor argument is unused; a structure constructor in Visual Basic must
            ' take a parameter. Only EquivalentFMHz gets a non-zero start value, 1,000,000.
            EquivalentFMHz = mcrMultiple_u
        End Sub
        '-------------------------------------------------
        ' 以下オリジナル仕様
        '-------------------------------------------------

        '半導体デバイス測定装置保守ツール
        Public EquivalentFMHz As Double
    End Structure

    Structure structErr
        Dim code As Integer
        Dim msg As String

        Public Sub New(n As Integer, v As String)
            code = n
            msg = v
        End Sub
    End Structure
    ''' <summary>
    ''' Builds the table on each call and searches it linearly; the first entry whose code matches
    ''' wins, and an unknown code returns Nothing.
    ''' </summary>
    Public Function ErrorMsg(err As Integer) As String
        Dim e() As structErr = {
        New structErr(ErrCode.ERR_SOCKET_COM, "1"), New structErr(ErrCode.ERR_SEND_SIZE, "1"),
        New structErr(ErrCode.ERR_RECV_SIZE, "1"), New structErr(ErrCode.ERR_PACKET_ATTR, "1"),
        New structErr(ErrCode.ERR_ILLEGAL_COM, "1"), New structErr(ErrCode.ERR_QUERY_BUF, "1"),
        New structErr(ErrCode.ERR_PARAM_NUM, "1"), New structErr(ErrCode.ERR_NO_TYPE, "1"),
        New structErr(ErrCode.ERR_TYPE_SIZE, "1"), New structErr(ErrCode.ERR_ALLOC, "1"),
        New structErr(ErrCode.ERR_WSAEINTR, "1"), 'WSAEINTR
        New structErr(ErrCode.ERR_WSAEACCES, "1"), 'WSAEACCES
        New structErr(ErrCode.ERR_WSAEFAULT, "1"), 'WSAEFAULT
        New structErr(ErrCode.ERR_WSAEINVAL, "1"), 'WSAEINVAL
        New structErr(ErrCode.ERR_WSAEWOULDBLOCK, "1"), 'WSAEWOULDBLOCK
        New structErr(ErrCode.ERR_WSAEINPROGRESS, "1"), 'WSAEINPROGRESS
        New structErr(ErrCode.ERR_WSAEALREADY, "1"), ' WSAEALREADY 
        New structErr(ErrCode.ERR_WSAENOTSOCK, "1"), ' WSAENOTSOCK
        New structErr(ErrCode.ERR_WSAEAFNOSUPPORT, "1"), '' WSAEAFNOSUPPORT
        New structErr(ErrCode.ERR_WSAEADDRINUSE, "1"), '' WSAEADDRINUSE
        New structErr(ErrCode.ERR_WSAEADDRNOTAVAIL, "1"), '' WSAEADDRNOTAVAIL
        New structErr(ErrCode.ERR_WSAENETDOWN, "1"), '' WSAENETDOWN
        New structErr(ErrCode.ERR_WSAENETUNREACH, "1"), '' WSAENETUNREACH
        New structErr(ErrCode.ERR_WSAENOBUFS, "1"), '' WSAENOBUFS
        New structErr(ErrCode.ERR_WSAEISCONN, "1"), '' WSAEISCONN
        New structErr(ErrCode.ERR_WSAETIMEDOUT, "1"), '' WSAETIMEDOUT
        New structErr(ErrCode.ERR_WSAECONNREFUSED, "Unable to connect to server or no targets."), '' WSAECONNREFUSED
        New structErr(&H2761, "1"), '' WSANOTINITIALISED
        New structErr(&H2763, "1")  ''  WSAEPARAMETER
        }
        ErrorMsg = Nothing
        For Each s As structErr In e
            If s.code = err Then
                ErrorMsg = s.msg
                Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' Underlying values are the multipliers from each unit to Hz, so 2 MHz is 2 * ENumFreqUnit.MHz
    ''' = 2,000,000 Hz. Ppm shares its value with MHz.
    ''' </summary>
    Enum ENumFreqUnit As Long
        GHz = 1000000000
        MHz = 1000000
        KHz = 1000
        Ppm = 1000000
    End Enum
    '' ErrCode must start with 256, because the base exception value for this interface is 0x8004100.
    '' All COM Exception codes must be between 256 and 65535.
    '' Reference:
    '' - Transaction server error codes
    '' - Canonical HRESULT values
    '' - OnError statement
    Enum ErrCode
        ERR_SOCKET_COM = 256
        ''' <summary>
        ''' Members without an explicit value count up from the one before, so ERR_SEND_SIZE is 257
        ''' and ERR_ALLOC is 265.
        ''' </summary>
        ERR_SEND_SIZE
        ERR_RECV_SIZE
        ERR_PACKET_ATTR
        ERR_ILLEGAL_COM
        ERR_QUERY_BUF
        ERR_PARAM_NUM
        ERR_NO_TYPE
        ERR_TYPE_SIZE
        ERR_ALLOC
        ' windows socket Exception codes
        ERR_WSAEINTR = 10004
        ERR_WSAEACCES = 10013
        ERR_WSAEFAULT = 10014
        ERR_WSAEINVAL = 10022
        ERR_WSAEWOULDBLOCK = 10035
        ERR_WSAEINPROGRESS = 10036
        ERR_WSAEALREADY = 10037
        ERR_WSAENOTSOCK = 10038
        ERR_WSAEAFNOSUPPORT = 10047
        ERR_WSAEADDRINUSE = 10048
        ERR_WSAEADDRNOTAVAIL = 10049
        ERR_WSAENETDOWN = 10050
        ERR_WSAENETUNREACH = 10051
        ERR_WSAENOBUFS = 10055
        ERR_WSAEISCONN = 10056
        ERR_WSAETIMEDOUT = 10060
        ERR_WSAECONNREFUSED = 10061
        ERR_WSANOTINITIALISED = 10093
        ERR_WSAEPARAMETER = 10099

    End Enum

    '/****************************************************************************
    '   Structure DldSetCondition
    '****************************************************************************/
    '-------------------------------------------------
    ' ADM校正定義
    '-------------------------------------------------
    Public Current_DLD As New structDldSetCondition(0)

    ''' <summary>
    ''' Held in Current_DLD, built with the defaults set by the constructor below.
    ''' </summary>
    Public Structure structDldSetCondition

        Public freq_Hz As Double         '周波数 Hz
        Public span_ppm As Single           'SPAN
        Public staLvl_dBm As Single         '開始レベル dBm
        Public stpLvl_dBm As Single         '終了レベル dBm
        Public point As Integer               'ポイント数
        Public rbwHz As Single         '分解能幅 Hz
        Public stlTm_sec As Single        'セトリングタイム量 us
        Public typCI_ohm As Single      'ｲﾝﾋﾟｰﾀﾞﾝｽ Ω
        Public blnUpDown As Boolean           'D/A S/D 
        Public bln_uW_Uinit As Boolean        '閾値  uW  dBm
        ''' <summary>
        ''' The constructor does not set this, so it starts at 0.
        ''' </summary>
        Public segn As Integer                'ｾｸﾞﾒﾝﾄ数
        Public Scale_CI As structScale
        Public Scale_dF As structScale
        Structure structScale
            Public ref As Single
            Public div As Single
            Public pos As Integer
        End Structure
        ''' <summary>
        ''' The argument is unused and serves only to allow a parameterised constructor. It sets
        ''' defaults such as 200 MHz, 11 points and a sweep from -5 to +5 dBm.
        ''' </summary>
        Public Sub New(x As Integer)
            freq_Hz = 200000000.0
            span_ppm = 3.0
            staLvl_dBm = -5.0
            stpLvl_dBm = 5.0
            point = 11
            rbwHz = 300.0
            stlTm_sec = 0.01
            typCI_ohm = 10.0
            blnUpDown = False
            bln_uW_Uinit = False
            Scale_CI.ref = 5.0
            Scale_CI.div = 10.0
            Scale_CI.pos = 50
            Scale_dF.ref = 0.0
            Scale_dF.div = 10.0
            Scale_dF.pos = 50

        End Sub

    End Structure

    Public Class CommonUtil
        ''' <summary>
        ''' オブジェクトの完全コピー
        ''' </summary>
        ''' <typeparam name="T">コピー元の方と一致させること</typeparam>
        ''' <param name="target">コピー元のオブジェクト</param>
        ''' <returns>完全コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ObjCopy(Of T)(target As T) As T
            ' The object and everything it references must be marked Serializable, or Serialize
            ' throws and nothing is returned.
            Dim bf = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            Using ms = New System.IO.MemoryStream()
                bf.Serialize(ms, target)
                ' Rewinds the stream so Deserialize reads the bytes just written from the start;
                ' without this it would read at the end and fail.
                ms.Position = 0
                Return CType(bf.Deserialize(ms), T)
            End Using
        End Function
    End Class

End Module
