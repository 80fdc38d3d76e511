' Receives controller replies on the selected serial port, splits the byte stream into text lines,
' and shows debug output. Each of the three receive handlers first checks that the sender's port
' name matches gMR440AU_Select.ComNo and detaches StartOnDataReceivedDev from DataReceived. It
' then polls the port in an endless loop on the event thread. Every complete line goes to
' Dev1_AnalyzeReceivedCommand, and to consumer.Consume whenever Get_Flag is True, after which the
' flag is reset. ThreadEnd_Main is the shared stop request: the loop exits when it is True or the
' port closes, and clears it whenever it leaves.
Option Strict Off
Option Explicit On

Imports MR440AUApp.MR440AU_CommDef
Imports System
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports Timer = System.Timers.Timer
Imports System.Reflection
Imports System.IO.Ports

Partial Public Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Frames lines ended by CR, LF or CR LF. Each chunk is decoded on its own and appended to
    ''' mReceivedData. Any text after the first terminator is carried in mSendCommad and prefixed to
    ''' the next line.
    ''' </summary>
    Private Sub KR340AU_StartOnDataReceivedDev(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        'データ受信すると非同期(別スレッド)でこのプロシージャが呼ばれる

        'データを受信したSerialPortオブジェクト
        Dim sp As System.IO.Ports.SerialPort
        Dim dev As Int32 = 0        'デバイス番号
        ' Carry buffer: the unfinished tail after the last terminator, still starting with its CR
        ' or LF, which is stripped once the line is complete.
        Dim mSendCommad As String = ""
        Dim mReceivedData As String = ""

        Dim mReadBufLen As Integer      '受信バイト数
        Dim mReadBuf() As Byte          '受信データ
        Dim intReadCnt As Integer = 0   '受信回数

        Try
            sp = CType(sender, System.IO.Ports.SerialPort)

            'Portは同じか
            If gMR440AU_Select.ComNo = sp.PortName Then

                '受信データを読み込む
                Console.WriteLine("Dev1 DataReceived " & dev.ToString & ":" & gMR440AU_Select.ComNo)

            Else
                Console.WriteLine(" Dev1 Port COM該当無しエラー")
                ' A different port raised the event, so nothing is read and the handler stays
                ' attached.
                Exit Sub
            End If
            ' Only this handler drains the port from here on; the removed handler is not raised
            ' again for later arrivals.
            RemoveHandler gMR440AU_Select.gSerialPort.DataReceived _
                , AddressOf StartOnDataReceivedDev

            ' Runs until the port is closed, a stop is requested, or an exception ends the
            ' handler.
            Do
                '受信バッファの文字列をすべて読み取る
                If Not gMR440AU_Select.gSerialPort.IsOpen Then
                    Me.ThreadEnd_Main = False
                    Exit Sub
                End If
                '2019/03/13 Add start
                If Me.ThreadEnd_Main Then
                    ' The flag is cleared when the loop ends so that the next receive loop is not
                    ' stopped at once by a stale request.
                    Me.ThreadEnd_Main = False
                    Exit Sub
                End If
                '2019/03/13 Add end
                mReadBufLen = sp.BytesToRead

                If mReadBufLen = 0 Then
                    ' Sleeps 1 ms and pumps messages while the buffer is empty, so the loop does
                    ' not spin at full speed.
                    System.Threading.Thread.Sleep(1)

                    Application.DoEvents()
                Else
                    ReDim mReadBuf(mReadBufLen - 1)
                    System.Array.Clear(mReadBuf, 0, mReadBufLen - 1)
                    ' Reads exactly the bytes reported available; the chunk is decoded with code
                    ' page 932 (Shift_JIS).
                    sp.Read(mReadBuf, 0, mReadBufLen)

                    '取り出した文字列を変換する（日本語対応）
                    mReceivedData = mReceivedData & System.Text.Encoding.GetEncoding(932).GetString(mReadBuf)
' Re-entered from the end of the loop when the carried tail already holds another terminator, so
' several lines in one chunk are all parsed.
checkLine:
                    Dim bakStr As String = mReceivedData
                    ' No terminator yet: keeps the text and waits for more bytes.
                    If (mReceivedData.IndexOf(vbLf) = -1) AndAlso (mReceivedData.IndexOf(vbCr) = -1) Then
                        intReadCnt = intReadCnt + (mReadBufLen + 1)
                        Continue Do

                    ElseIf (mReceivedData.IndexOf(vbLf) = -1) AndAlso (mReceivedData.IndexOf(vbCr) <> -1) Then
                        ' CR only. The line is the carry plus the text before the first CR. The
                        ' tail from that CR is kept only if something follows the CR.
                        intReadCnt = intReadCnt + (mReadBufLen + 1)
                        mSendCommad = mSendCommad & mReceivedData.Substring(0, mReceivedData.IndexOf(vbCr))

                        mReceivedData = mSendCommad
                        '2017/02/02 add start
                        If (bakStr.Substring(bakStr.IndexOf(vbCr))).Length > 1 Then
                            mSendCommad = bakStr.Substring(bakStr.IndexOf(vbCr))
                        Else
                            mSendCommad = ""
                        End If
                        '2017/02/02 add end
                        GoTo loopEnd
                    ElseIf (mReceivedData.IndexOf(vbLf) <> -1) AndAlso (mReceivedData.IndexOf(vbCr) = -1) Then
                        intReadCnt = intReadCnt + (mReadBufLen + 1)
                        ' The search starts after any leading LFs, so a carried LF is not taken as
                        ' the end of the line. For "\nAB\nC", the trimmed length 4 gives a start
                        ' of 1, so lfPos is 3, the line is "\nAB" (parsed as "AB") and "\nC" is
                        ' carried.
                        Dim lfPos As Integer = mReceivedData.IndexOf(vbLf, mReceivedData.Length - mReceivedData.TrimStart(ControlChars.Lf).Length)
                        If lfPos = -1 Then
                            ' Only leading LFs so far, so no line is complete yet.
                            Continue Do
                        End If
                        mSendCommad = mSendCommad & mReceivedData.Substring(0, lfPos)

                        mReceivedData = mSendCommad
                        If (bakStr.Substring(lfPos)).Length > 1 Then
                            mSendCommad = bakStr.Substring(lfPos)
                        Else
                            mSendCommad = ""
                        End If
                        GoTo loopEnd

                    ElseIf (mReceivedData.IndexOf(vbLf) <> -1) AndAlso (mReceivedData.IndexOf(vbCr) <> -1) Then
                        ' Both present: the line ends at the first CR. For "AB\r\nCD" the line is
                        ' "AB" and "\r\nCD" is carried, since it is longer than 2. A bare "\r\n"
                        ' tail is dropped.
                        intReadCnt = intReadCnt + (mReadBufLen + 1)
                        mSendCommad = mSendCommad & mReceivedData.Substring(0, mReceivedData.IndexOf(vbCr))

                        mReceivedData = mSendCommad
                        '2017/02/02 add start
                        If (bakStr.Substring(bakStr.IndexOf(vbCr))).Length > 2 Then
                            mSendCommad = bakStr.Substring(bakStr.IndexOf(vbCr))
                        Else
                            mSendCommad = ""
                        End If
                        '2017/02/02 add end
                        GoTo loopEnd

                    Else
                        intReadCnt = intReadCnt + (mReadBufLen + 1)
                        Continue Do
                    End If
loopEnd:
                    ' The carried tail begins with CR and/or LF, so both are removed before
                    ' the line is parsed.
                    mReceivedData = Replace(mReceivedData, vbCr, "")
                    mReceivedData = Replace(mReceivedData, vbLf, "")

                    ' The parser sees the line with every CR and LF removed.
                    Call Dev1_AnalyzeReceivedCommand(mReceivedData)

                    ' The consumer is handed the line only while the flag is set. The flag is
                    ' reset after each handoff, so it receives one line per set.
                    If Get_Flag() = True Then

                        'コントローラから返ってきた文字列
                        MR440AU_CommDef.consumer.Consume(mReceivedData)
                        Set_Flag(False)
                    End If
                    mReceivedData = ""
                    ' Resets the per-line state once the line has been handled; mSendCommad still
                    ' holds the carry.
                    intReadCnt = 0
                    ' If the carry holds a second terminator after its leading CR/LF, it is parsed
                    ' now. Otherwise it stays as a prefix for the next chunk.
                    If mSendCommad.TrimStart(ControlChars.Cr, ControlChars.Lf).IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}) <> -1 Then
                        mReceivedData = mSendCommad.TrimStart(ControlChars.Cr, ControlChars.Lf)
                        mSendCommad = ""
                        GoTo checkLine
                    End If
                End If
            Loop

        Catch ue As UnauthorizedAccessException
            ' Any exception ends the receive loop for good, and the stop flag is cleared as on a
            ' normal exit.
            Console.WriteLine(ue.Message + " " + Me.GetType().Name + "::" + MethodBase.GetCurrentMethod().Name)
            Me.ThreadEnd_Main = False
        Catch ex As Exception
            Console.WriteLine(ex.Message + " " + Me.GetType().Name + "::" + MethodBase.GetCurrentMethod().Name)
            Me.ThreadEnd_Main = False
        End Try
    End Sub


    ''' <summary>
    ''' Frames lines on MR440AU_CommDef.mMR440AU_EOL. The carried tail in MngStr begins with the
    ''' terminator and is joined to the next line.
    ''' </summary>
    Private Sub MR440AU_StartOnDataReceivedDev(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        'データ受信すると非同期(別スレッド)でこのプロシージャが呼ばれる

        'データを受信したSerialPortオブジェクト
        Dim sp As System.IO.Ports.SerialPort
        Dim dev As Int32 = 0        'デバイス番号
        Dim mReceivedData As String = "" 'Content
        Dim mReadBufLen As Integer      '受信バイト数
        Dim mReadBuf() As Byte          '受信データ
        Dim intReadCnt As Integer = 0   '受信回数

        Dim MngStr As String = ""
        ' One Decoder is kept for the whole loop, so a multi-byte Shift_JIS character split across
        ' two reads is still decoded correctly.
        Dim mDecoder As Decoder = System.Text.Encoding.GetEncoding(932).GetDecoder()

        Try
            sp = CType(sender, System.IO.Ports.SerialPort)

            'Portは同じか
            If gMR440AU_Select.ComNo = sp.PortName Then

                '受信データを読み込む
                '2019/03/11 Add start
                Console.WriteLine("MR440AU Dev1 DataReceived " & dev.ToString & ":" & gMR440AU_Select.ComNo)
                '2019/03/11 Add end
            Else
                Console.WriteLine("MR440AU Dev1 Port COM該当無しエラー")

                Exit Sub
            End If

            RemoveHandler gMR440AU_Select.gSerialPort.DataReceived _
                , AddressOf StartOnDataReceivedDev

            Do
                '受信バッファの文字列をすべて読み取る
                If Not gMR440AU_Select.gSerialPort.IsOpen Then
                    Me.ThreadEnd_Main = False

                    Exit Sub
                End If

                '2019/03/13 Add start
                If Me.ThreadEnd_Main Then
                    Me.ThreadEnd_Main = False

                    Exit Sub
                End If
                '2019/03/13 Add end

                mReadBufLen = sp.BytesToRead

                If mReadBufLen <> 0 Then

                    ReDim mReadBuf(mReadBufLen - 1)
                    System.Array.Clear(mReadBuf, 0, mReadBufLen - 1)
                    sp.Read(mReadBuf, 0, mReadBufLen)

                    '取り出した文字列を変換する（日本語対応）
                    Dim mChars(mDecoder.GetCharCount(mReadBuf, 0, mReadBufLen) - 1) As Char
                    ' Only the chars the decoder can finish are produced; a trailing partial byte
                    ' stays in the decoder state.
                    mDecoder.GetChars(mReadBuf, 0, mReadBufLen, mChars, 0)
                    mReceivedData = mReceivedData & New String(mChars)

checkLine:
                    Dim bakStr As String = mReceivedData

                    If mReceivedData.IndexOf(MR440AU_CommDef.mMR440AU_EOL) = -1 Then
                        Console.WriteLine("EOL なし " & mReceivedData)

                        ' The chunk stays in mReceivedData until a terminator arrives.
                        intReadCnt = intReadCnt + (mReadBufLen + 1)

                    Else
                        ' A carried tail starts with the terminator, so this logs whenever a
                        ' partial line was held over.
                        If MngStr.IndexOf(MR440AU_CommDef.mMR440AU_EOL) <> -1 Then
                            Console.WriteLine("Bef MngStr = " & MngStr & "end")
                        End If


                        ' The line is the carry plus the text before the first terminator, e.g.
                        ' carry EOL+"CD" and data "EF"+EOL give EOL+"CDEF", which becomes "CDEF"
                        ' once terminators are removed.
                        MngStr = MngStr & mReceivedData.Substring(0, mReceivedData.IndexOf(MR440AU_CommDef.mMR440AU_EOL))

                        mReceivedData = MngStr

                        ' Keeps everything from the first terminator on, including the terminator
                        ' itself.
                        MngStr = bakStr.Substring(bakStr.IndexOf(MR440AU_CommDef.mMR440AU_EOL))

                        If MngStr = MR440AU_CommDef.mMR440AU_EOL Then
                            ' Nothing followed the terminator, so there is no carry.
                            MngStr = ""
                        Else
                            Console.WriteLine("Data2 = " & bakStr & "end")
                            Console.WriteLine("MngStr = " & MngStr & "end")
                        End If

                        mReceivedData = Replace(mReceivedData, MR440AU_CommDef.mMR440AU_EOL, "")

                        Console.WriteLine("Data = " & mReceivedData)
                        Call Dev1_AnalyzeReceivedCommand(mReceivedData)
                        If Get_Flag() = True Then

                            'コントローラから返ってきた文字列
                            MR440AU_CommDef.consumer.Consume(mReceivedData)
                            Set_Flag(False)
                        End If
                        mReceivedData = ""
                        intReadCnt = 0
                        ' Skips the carry's leading terminator. If another terminator follows,
                        ' that remainder is parsed at once through checkLine.
                        If MngStr <> "" AndAlso MngStr.Substring(Len(MR440AU_CommDef.mMR440AU_EOL)).IndexOf(MR440AU_CommDef.mMR440AU_EOL) <> -1 Then
                            mReceivedData = MngStr.Substring(Len(MR440AU_CommDef.mMR440AU_EOL))
                            MngStr = ""
                            GoTo checkLine
                        End If
                    End If
                End If
            Loop

        Catch ue As UnauthorizedAccessException
            Console.WriteLine(ue.Message + " " + Me.GetType().Name + "::" + MethodBase.GetCurrentMethod().Name)
            Me.ThreadEnd_Main = False
        Catch ex As Exception
            Console.WriteLine(ex.Message + " " + Me.GetType().Name + "::" + MethodBase.GetCurrentMethod().Name)
            Me.ThreadEnd_Main = False
        End Try

    End Sub

    ''' <summary>
    ''' Lets SerialPort.ReadTo do the framing: each call returns text up to, but not including,
    ''' mMR440AU_EOL.
    ''' </summary>
    Private Sub MR440AU_StartOnDataReceivedDev2(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        'データ受信すると非同期(別スレッド)でこのプロシージャが呼ばれる

        'データを受信したSerialPortオブジェクト
        Dim sp As System.IO.Ports.SerialPort
        Dim dev As Int32 = 0        'デバイス番号
        Dim mSendCommad As String = ""

        Try
            sp = CType(sender, System.IO.Ports.SerialPort)

            'Portは同じか
            If gMR440AU_Select.ComNo = sp.PortName Then

                '受信データを読み込む
                '2019/03/11 Add start
                Console.WriteLine("MR440AU Dev1 DataReceived " & dev.ToString & ":" & gMR440AU_Select.ComNo)
                '2019/03/11 Add end
            Else
                Console.WriteLine("MR440AU Dev1 Port COM該当無しエラー")

                Exit Sub
            End If

            RemoveHandler gMR440AU_Select.gSerialPort.DataReceived _
                , AddressOf StartOnDataReceivedDev

            Do
                '受信バッファの文字列をすべて読み取る
                If Not gMR440AU_Select.gSerialPort.IsOpen Then
                    Me.ThreadEnd_Main = False

                    Exit Sub
                End If

                '2019/03/13 Add start
                If Me.ThreadEnd_Main Then
                    Me.ThreadEnd_Main = False
                    Exit Sub
                End If
                '2019/03/13 Add end

                If sp.BytesToRead <> 0 Then
                    ' ReadTo blocks until the terminator arrives or ReadTimeout expires. Any
                    ' exception, such as a timeout, just retries the loop.
                    Try
                        '受信バッファに指定した文字列までのデータがあるか
                        mSendCommad = sp.ReadTo(MR440AU_CommDef.mMR440AU_EOL)
                    Catch ex As Exception
                        Continue Do
                    End Try

                    ' An empty result, from two terminators in a row, is ignored and never reaches
                    ' the parser.
                    If mSendCommad <> "" AndAlso mSendCommad IsNot Nothing Then

                        mSendCommad = Replace(mSendCommad, MR440AU_CommDef.mMR440AU_EOL, "")

                        Console.WriteLine("Data = " & mSendCommad)

                        Call Dev1_AnalyzeReceivedCommand(mSendCommad)

                        If Get_Flag() = True Then

                            'コントローラから返ってきた文字列
                            MR440AU_CommDef.consumer.Consume(mSendCommad)
                            Set_Flag(False)
                        End If
                        mSendCommad = ""

                    End If

                End If
            Loop

        Catch ue As UnauthorizedAccessException
            Console.WriteLine(ue.Message + " " + Me.GetType().Name + "::" + MethodBase.GetCurrentMethod().Name)
            Me.ThreadEnd_Main = False
        Catch ex As Exception
            Console.WriteLine(ex.Message + " " + Me.GetType().Name + "::" + MethodBase.GetCurrentMethod().Name)
            Me.ThreadEnd_Main = False
        End Try

    End Sub
    ''' <summary>
    ''' Writes the four returned coordinates into the position text boxes as decimal text.
    ''' </summary>
    Public Sub Disp_Pos_(ByVal XStr As Integer, ByVal YStr As Integer, ByVal ZStr As Integer, ByVal UStr As Integer)
        'コントローラから返ってきた座標を各テキストボックスに表示する
        'For Input form
        Set_Pos_X.Text = XStr.ToString
        Set_Pos_Y.Text = YStr.ToString
        Set_Pos_Z.Text = ZStr.ToString
        Set_Pos_U.Text = UStr.ToString

    End Sub
    ''' <summary>
    ''' Same as Disp_Pos_ for speeds, except X arrives already as text and is shown unchanged.
    ''' </summary>
    Public Sub Disp_Speed(ByVal XStr As String, ByVal YStr As Integer, ByVal ZStr As Integer, ByVal UStr As Integer)
        'コントローラから返ってきた速度を各テキストボックスに表示する
        'For Input form
        Set_CSpeed_X.Text = XStr
        Set_CSpeed_Y.Text = YStr.ToString
        Set_CSpeed_Z.Text = ZStr.ToString
        Set_CSpeed_U.Text = UStr.ToString

    End Sub

    ''' <summary>
    ''' Appends a timestamped entry to the debug list and scrolls so the newest five entries are
    ''' visible.
    ''' </summary>
    Public Sub Dbg_ListAdd(ByVal iStr As String)
        Dim datTime As DateTime
        datTime = System.DateTime.Now
        Dim outStr As String
        outStr = datTime.ToLongTimeString + " "

        outStr = outStr & iStr
        Dbg_List.Items.Add(outStr)
        Dbg_List.Refresh()
        ' For example, with 8 entries TopIndex becomes 3, so entries 3 to 7 are shown.
        If Dbg_List.Items.Count > 5 Then
            Dbg_List.TopIndex = Dbg_List.Items.Count - 5
        End If
    End Sub

    ''' <summary>
    ''' Copies every debug entry to the clipboard, one per line with CR LF endings.
    ''' </summary>
    Private Sub Dbg_Btn_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dbg_Btn_Copy.Click
        'デバッグリストのコピー
        Dim str As String = ""
        Dim i As Integer
        For i = 0 To Dbg_List.Items.Count - 1
            str = str & Dbg_List.Items(i) & vbCrLf
        Next i
        Clipboard.Clear()
        ' Clipboard.SetText rejects an empty string, so an empty list just leaves the clipboard
        ' cleared.
        If str <> "" Then
            Clipboard.SetText(str)
        End If
    End Sub

End Class
