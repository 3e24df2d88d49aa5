''' <summary>
''' Holds the shared state for a grid of blocks and a thin serial-port layer over the Win32 API. The
''' grid is a set of parallel arrays indexed (X, Y): iType holds a block type code, and iData1 can
''' hold an ID that links a block to a slot of the extension table iExID/iExNum/iExData. comm_open
''' must run first because it fills the shared handle hSerialPort, which comm_tx, comm_rx and
''' comm_close then use. All four comm functions return -1 on success and 0 on failure. comm_open,
''' comm_tx and comm_rx turn a failed Win32 call into a CommException inside their own Try block.
''' </summary>
Module Module1
    ''' <summary>
    ''' Grid width and height in blocks. The arrays below use these as inclusive upper bounds, so
    ''' each dimension has 21 elements, while the loops in ex_check visit only indices 0 to 19.
    ''' </summary>
    Public Const DefX As Integer = 20 '一行のブロック数
    Public Const DefY As Integer = 20 '列の数
    ''' <summary>
    ''' Side codes 0 to 3. Their values repeat those of the block type codes below; for example,
    ''' DefRight and DefNone are both 0.
    ''' </summary>
    Public Const DefRight As Integer = 0 '全入力OK
    Public Const DefBottom As Integer = 1 '上入力OK
    Public Const DefLeft As Integer = 2 '右入力OK
    Public Const DefTop As Integer = 3 '左入力OK
    ''' <summary>
    ''' Block type codes stored in iType. ex_check treats DefDotVisible and DefTextVisible blocks as
    ''' the ones whose iData1 carries an extension ID.
    ''' </summary>
    Public Const DefNone As Integer = 0
    Public Const DefStart As Integer = 1
    Public Const DefNop As Integer = 2
    Public Const DefLabel As Integer = 3
    Public Const DefJump As Integer = 4
    Public Const DefSwitchCheck As Integer = 5
    Public Const DefBeep As Integer = 6
    Public Const DefTempVisible As Integer = 7
    Public Const DefTempCheck As Integer = 8
    Public Const DefTempLog As Integer = 9
    Public Const DefWatchVisible As Integer = 10
    Public Const DefWatchCheck As Integer = 11
    Public Const DefDotVisible As Integer = 12
    Public Const DefTextVisible As Integer = 13
    Public Const DefTimerSleep As Integer = 14

    Public Const DefBlockSizeX As Integer = 64 'ブロックX幅
    Public Const DefBlockSizeY As Integer = 64 'ブロックY幅
    Public Const DefArrowSizeX As Integer = 16 '矢印X幅
    Public Const DefArrowSizeY As Integer = 16 '矢印Y幅

    'PICTUREBOXの配列
    Public iX As Integer
    Public iY As Integer
    Public bSelect As Bitmap

    '矢印リソース
    Public bArrowNone As Bitmap


    ''' <summary>
    ''' Per-block values indexed (X, Y), kept in parallel with iType.
    ''' </summary>
    Public iType(DefX, DefY) As Integer 'ブロックの設定
    Public iYes(DefX, DefY) As Integer 'YESのブロック数
    Public iNo(DefX, DefY) As Integer '　NOのブロック数
    Public iData1(DefX, DefY) As Integer 'データ1
    Public iData2(DefX, DefY) As Integer 'データ2

    Public iSel(DefX, DefY) As Integer '一時格納用

    Public sFilename As String 'セーブするときの名前
    Public sBatchpath As String 'バッチファイルのパス
    Public sCompilerpath As String 'コンパイラのパス
    Public sWriterpath As String 'ライタのバス
    Public sComport As String 'COMポート
    Public sXTAL_OUTER As String
    Public sCOM_AUTO As String

    '__________________________________________________________________
    '機能      :ブロックの画像を格納する配列
    '公開変数  :bBlock() As Bitmap
    '__________________________________________________________________
    Public bBlock(16) As Bitmap
    Public bArrowNorm(4) As Bitmap
    Public bArrowYes(4) As Bitmap
    Public bArrowNo(4) As Bitmap

    ''' <summary>
    ''' Extension table: slot Num has ID iExID(Num), a count in iExNum(Num) and values in row
    ''' iExData(Num, ...). ex_check treats ID 0 as an empty slot. When an ID has no matching block
    ''' on the grid, ex_check clears all three parts of the slot.
    ''' </summary>
    Public Const DefExSize As Integer = 100
    Public Const DefExDataSize As Integer = 20
    Public iExID(DefExSize) As Integer '拡張情報ID
    Public iExNum(DefExSize) As Integer '拡張情報のNUM
    Public iExData(DefExSize, DefExDataSize) As Integer '拡張データ

    Public Const DefDotX As Integer = 16
    Public Const DefDotY As Integer = 16
    Public Const DefDotPixX As Integer = 10
    Public Const DefDotPixY As Integer = 10

    ' シリアル通信設定値
    Public Const GENERIC_READ As Integer = &H80000000
    Public Const GENERIC_WRITE As Integer = &H40000000
    Public Const OPEN_EXISTING As Integer = 3
    Public Const FILE_ATTRIBUTE_NORMAL As Integer = &H80
    Public Const NOPARITY As Integer = 0
    Public Const ONESTOPBIT As Integer = 0

    ''' <summary>
    ''' Handle shared by every comm function. It is meaningful only between a successful comm_open
    ''' and the following comm_close.
    ''' </summary>
    Public hSerialPort As System.IntPtr

    ' シリアルポート用データ型
    Public Structure COMMTIMEOUTS
        Dim ReadIntervalTimeout As Integer
        Dim ReadTotalTimeoutMultiplier As Integer
        Dim ReadTotalTimeoutConstant As Integer
        Dim WriteTotalTimeoutMultiplier As Integer
        Dim WriteTotalTimeoutConstant As Integer
    End Structure

    ''' <summary>
    ''' Mirrors the Win32 DCB layout. fBitFields packs the DCB flag bits into one Integer, so field
    ''' order and sizes must not change.
    ''' </summary>
    Public Structure DCB
        Dim DCBlength As Integer
        Dim BaudRate As Integer
        Dim fBitFields As Integer
        Dim wReserved As Short
        Dim XonLim As Short
        Dim XoffLim As Short
        Dim ByteSize As Byte
        Dim Parity As Byte
        Dim StopBits As Byte
        Dim XonChar As Byte
        Dim XoffChar As Byte
        Dim ErrorChar As Byte
        Dim EofChar As Byte
        Dim EvtChar As Byte
        Dim wReserved1 As Short
    End Structure

    ''' <summary>
    ''' Thrown inside comm_open, comm_tx and comm_rx to jump to their Catch blocks, where it becomes
    ''' a 0 result. Those Catch blocks do not read the message text.
    ''' </summary>
    Public Class CommException
        Inherits System.ApplicationException
        Public Sub New(ByVal Reason As String)
            MyBase.New(Reason)
        End Sub
    End Class

    ''' <summary>
    ''' Auto lets the runtime pick the ANSI or Unicode entry point of each kernel32 function.
    ''' ReadFile and WriteFile are called synchronously, with no OVERLAPPED structure.
    ''' </summary>
    Public Declare Auto Function CreateFile Lib "kernel32.dll" Alias "CreateFile" (ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As System.IntPtr, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As System.IntPtr) As System.IntPtr
    Public Declare Auto Function GetCommState Lib "kernel32.dll" Alias "GetCommState" (ByVal nCid As System.IntPtr, ByRef lpDCB As DCB) As Boolean
    Public Declare Auto Function SetCommState Lib "kernel32.dll" Alias "SetCommState" (ByVal nCid As System.IntPtr, ByRef lpDCB As DCB) As Boolean
    Public Declare Auto Function GetCommTimeouts Lib "kernel32.dll" Alias "GetCommTimeouts" (ByVal hFile As System.IntPtr, ByRef lpCommTimeouts As COMMTIMEOUTS) As Boolean
    Public Declare Auto Function SetCommTimeouts Lib "kernel32.dll" Alias "SetCommTimeouts" (ByVal hFile As System.IntPtr, ByRef lpCommTimeouts As COMMTIMEOUTS) As Boolean
    Public Declare Auto Function WriteFile Lib "kernel32.dll" Alias "WriteFile" (ByVal hFile As System.IntPtr, ByVal lpBuffer As Byte(), ByVal nNumberOfBytesToWrite As Integer, ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As System.IntPtr) As Boolean
    Public Declare Auto Function ReadFile Lib "kernel32.dll" Alias "ReadFile" (ByVal hFile As System.IntPtr, ByVal lpBuffer As Byte(), ByVal nNumberOfBytesToRead As Integer, ByRef lpNumberOfBytesRead As Integer, ByVal lpOverlapped As System.IntPtr) As Boolean
    Public Declare Auto Function CloseHandle Lib "kernel32.dll" Alias "CloseHandle" (ByVal hObject As System.IntPtr) As Boolean

    ''' <summary>
    ''' Opens sComport with share mode 0, so no other handle can open the port at the same time. It
    ''' then sets 9600 baud, 8 data bits, no parity and one stop bit, keeping every other DCB
    ''' setting as read by GetCommState.
    ''' </summary>
    Public Function comm_open() As Integer
        Dim result As Integer = -1
        Try
            '通信ハンドル(シリアルポート)の取得
            hSerialPort = CreateFile("\\.\" & sComport, GENERIC_READ Or GENERIC_WRITE, 0, System.IntPtr.Zero, OPEN_EXISTING, FILE_ATTRIBUTE_NORMAL, System.IntPtr.Zero)
            ' -1 is INVALID_HANDLE_VALUE, the failure result of CreateFile.
            If hSerialPort.ToInt32 = -1 Then
                Throw New CommException("COMポートのハンドルを取得できません")
            End If
            ' シリアルポートの設定
            Dim myDCB As Module1.DCB
            If GetCommState(hSerialPort, myDCB) = False Then
                Throw New CommException("COMポートの設定を取得できません")
            End If
            myDCB.BaudRate = 9600
            myDCB.ByteSize = 8
            myDCB.Parity = NOPARITY
            myDCB.StopBits = ONESTOPBIT
            If SetCommState(hSerialPort, myDCB) = False Then
                Throw New CommException("COMポートの設定を変更できません")
            End If
            ' シリアルポートのタイムアウト(レスポンス)の設定
            Dim timeouts As COMMTIMEOUTS
            If GetCommTimeouts(hSerialPort, timeouts) = False Then
                Throw New CommException("COMポートのタイムアウト設定を取得できません")
            End If
            ' A read ends when 10 ms pass between bytes, or after 10 + 10 × bytes ms in total. For
            ' the one-byte reads in mnu_watchsync, that total is 20 ms. Writes get the same 10 +
            ' 10 × bytes bound.
            timeouts.ReadIntervalTimeout = 10
            timeouts.ReadTotalTimeoutConstant = 10
            timeouts.ReadTotalTimeoutMultiplier = 10
            timeouts.WriteTotalTimeoutConstant = 10
            timeouts.WriteTotalTimeoutMultiplier = 10
            If SetCommTimeouts(hSerialPort, timeouts) = False Then
                Throw New CommException("COMポートのタイムアウト設定を変更できません")
            End If
        Catch ex As Exception
            ' A port that opened but could not be set up is released again.
            If TypeOf ex Is CommException AndAlso hSerialPort.ToInt32 <> -1 Then CloseHandle(hSerialPort)
            result = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Closes the shared handle but does not reset hSerialPort. Returns -1 when CloseHandle
    ''' succeeds, 0 otherwise.
    ''' </summary>
    Public Function comm_close() As Integer
        Dim result As Integer = -1
        If CloseHandle(hSerialPort) = False Then
            result = 0
        End If
        Return result
    End Function

    ''' <summary>
    ''' Writes the whole buffer in one call. -1 means WriteFile reported success; the number of
    ''' bytes actually written is not passed back to the caller.
    ''' </summary>
    Public Function comm_tx(ByVal Buffer() As Byte) As Integer
        Dim myWriteDataLength As Integer
        Dim result As Integer = -1
        Try
            If WriteFile(hSerialPort, Buffer, Buffer.Length, myWriteDataLength, System.IntPtr.Zero) = False Then
                Throw New CommException("COMポートから送信できません")
            End If
        Catch ex As Exception
            result = 0
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Fills Buffer in place, up to its length. ReadFile also reports success when the timeout
    ''' expires with fewer bytes, leaving the unread part of Buffer unchanged, so callers must
    ''' preset it.
    ''' </summary>
    Public Function comm_rx(ByRef Buffer() As Byte) As Integer
        Dim myReadDataLength As Integer
        Dim result As Integer = -1
        Try
            If ReadFile(hSerialPort, Buffer, Buffer.Length, myReadDataLength, System.IntPtr.Zero) = False Then
                Throw New CommException("COMポートから受信できません")
            End If
        Catch ex As Exception
            result = 0
        End Try
        Return result

    End Function

End Module
