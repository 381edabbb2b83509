' Drives a serial-port device from a Windows form through the SS232CRLSW wrapper: it loads port
' settings from an INI file at startup, opens the port on request, and toggles eight output
' channels. Settings are kept in private fields, and the fields are the single source between the
' INI file, the form controls and the open call. The radio buttons write the fields directly,
' while vfnControlToValue reads only the text and combo controls. After a successful open, the
' settings are saved back to the INI file, the channel buttons are unlocked and filled from the
' device's current output state, and device information is shown.
Imports System.Text
Imports SS_232C_RLSW.IniFile

Namespace SS_232C_RLSW
Public Class main
    '''' 設定ファイル
    Private Const INI_FILE As String = ".\SS_232C_RLSW_sample.ini"

    '''' 初期値定数
    Private Const DEFAULT_COM As String = "COM1"
    ''' <summary>
    ''' Default device ID, 255, which appears as "FF" in the hexadecimal ID box.
    ''' </summary>
    Private Const DEFAULT_ID As Integer = &HFF
    Private Const DEFAULT_BAUDRATE As Integer = 9600
    Private Const DEFAULT_BYTE_SIZE As Integer = 8
    Private Const DEFAULT_PARITY As Byte = Parity.None
    Private Const DEFAULT_STOPBIT As Byte = StopBit.Bit1

    '''' フィールド
    Private _isConnect As Boolean = False ' 接続状態
    ''' <summary>
    ''' Last output state read from the device; bit n drives the mark on channel button n+1. It
    ''' changes only after a successful read, so a toggle always starts from the last confirmed
    ''' state.
    ''' </summary>
    Private _output As Short = 0 ' 出力ポート
    Private _com As String = DEFAULT_COM ' COM
    Private _id As Byte = DEFAULT_ID ' ID
    Private _baudrate As UInteger = DEFAULT_BAUDRATE ' ボーレート
    Private _byte_size As Byte = DEFAULT_BYTE_SIZE ' データビットサイズ
    Private _parity As Byte = DEFAULT_PARITY ' パリティ
    Private _stop_bit As Byte = DEFAULT_STOPBIT ' ストップビット

    ''' <summary>
    ''' 初期処理.
    ''' </summary>
    Private Sub main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ファイル読込み
        vfnReadIniFile()
        ' 初期設定反映
        vfnValueToControl()
        ' 未接続
        _isConnect = False
        ' コントロール制御
        vfnControlsLock(False)
    End Sub

    ''' <summary>
    ''' 終了クローズ.
    ''' </summary>
    Private Sub main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closes only when an open succeeded; the flag stays False after a failed open.
        If (_isConnect) Then
            ' クローズ
            SS232CRLSW.SS232CRLSW_close()
        End If
    End Sub

    ''' <summary>
    ''' オープン/クローズボタン
    ''' </summary>
    Private Sub btnOpenClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenClose.Click
        ' Buttons are disabled while the handler runs so a second click cannot start another open
        ' or close before this one finishes.
        Dim iRet As Integer
        Dim bRet As Boolean

        ' ボタン使用不可にする
        btnOpenClose.Enabled = False

        ' The button caption doubles as the connection state: "Open" means not connected.
        If ("Open" = btnOpenClose.Text) Then

            ' 入力チェック
            bRet = bfnCheckControl()

            ' Reading the controls and writing them back normalises what is shown, e.g. an ID
            ' typed as "a" is redisplayed as "0A".
            If (bRet = True) Then
                ' コントロール -> 変数
                vfnControlToValue()
                ' 変数 -> コントロール
                vfnValueToControl()

                ' オープン
                iRet = SS232CRLSW.SS232CRLSW_open(_com, _baudrate, _byte_size, _parity, _stop_bit)
                ' On failure nothing is saved, the caption stays "Open" and the settings remain
                ' editable.
                If (RET_OK <> iRet) Then
                    ' dll エラー
                    vfnDllError("SS232CRLSW_open", iRet)
                Else
                    ' ファイル書き込み
                    vfnWriteIniFile()

                    ' ボタン/設定Lock
                    btnOpenClose.Text = "Close"
                    ' Locking clears every channel caption, so it must come before vfnReadOutput,
                    ' which fills them in again.
                    vfnControlsLock(True)

                    ' 出力ON/OFF
                    vfnReadOutput()
                    ' デバイス情報
                    vfnReadDeviceInfo()

                    ' 接続済み
                    _isConnect = True
                End If
            End If
        Else
            ' クローズ
            SS232CRLSW.SS232CRLSW_close()

            ' ボタン/設定Unlock
            btnOpenClose.Text = "Open"
            ' The port is closed without checking a return code, and the form is unlocked
            ' regardless.
            vfnControlsLock(False)

            ' 未接続
            _isConnect = False
        End If

        ' ボタン使用可能に
        btnOpenClose.Enabled = True

    End Sub

    ''' <summary>
    ''' 出力ON/OFFボタン.
    ''' </summary>
    Private Sub btnChx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCh1.Click, btnCh2.Click, btnCh3.Click, btnCh4.Click, btnCh5.Click, btnCh6.Click, btnCh7.Click, btnCh8.Click
        ' Shared by all eight channel buttons; the Tag holds the bit index, converted implicitly
        ' to Integer.
        Dim b As Button = DirectCast(sender, Button)
        Dim iCh As Integer = b.Tag
        ' New output word with only the clicked channel's bit flipped, e.g. _output 5 (bits 0 and
        ' 2) and Tag 1 give 5 Xor 2 = 7.
        Dim signal As Short
        Dim iRet As Integer

        ' ON <-> OFF
        signal = _output Xor (1 << iCh)

        ' 出力
        iRet = SS232CRLSW.SS232CRLSW_output_data(_id, signal)
        ' The output is read back so the marks reflect the device rather than the value sent.
        If (RET_OK = iRet) Then
            ' 正常終了なら
            vfnReadOutput()
        Else
            ' NG -> dll エラー
            vfnDllError("SS232CRLSW_output_data", iRet)
        End If
    End Sub


    '''' 以下RadioButtonの制御
    ''' <summary>
    ''' Bits8(RadioButton).
    ''' </summary>
    Private Sub rdoBits8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBits8.Click
        ' Each radio handler sets its group by hand and stores the choice in the field at once,
        ' because vfnControlToValue does not read the radio buttons.
        rdoBits8.Checked = True
        rdoBits7.Checked = False
        _byte_size = 8
    End Sub

    ''' <summary>
    ''' Bits7(RadioButton).
    ''' </summary>
    Private Sub rdoBits7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBits7.Click
        rdoBits8.Checked = False
        rdoBits7.Checked = True
        _byte_size = 7
    End Sub

    ''' <summary>
    ''' パリティNone(RadioButton).
    ''' </summary>
    Private Sub rdoParityNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoParityNone.Click
        rdoParityNone.Checked = True
        rdoParityOdd.Checked = False
        rdoParityEven.Checked = False
        _parity = Parity.None
    End Sub

    ''' <summary>
    ''' パリティOdd(RadioButton)
    ''' </summary>
    Private Sub rdoParityOdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoParityOdd.Click
        rdoParityNone.Checked = False
        rdoParityOdd.Checked = True
        rdoParityEven.Checked = False
        _parity = Parity.Odd

    End Sub

    ''' <summary>
    ''' パリティEven(RadioButton)
    ''' </summary>
    Private Sub rdoParityEven_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoParityEven.Click
        rdoParityNone.Checked = False
        rdoParityOdd.Checked = False
        rdoParityEven.Checked = True
        _parity = Parity.Even
    End Sub

    ''' <summary>
    ''' ストップビット１(RadioButton)
    ''' </summary>
    Private Sub rdoStop1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoStop1.Click
        rdoStop1.Checked = True
        rdoStop2.Checked = False
        _stop_bit = StopBit.Bit1
    End Sub

    ''' <summary>
    ''' ストップビット２(RadioButton)
    ''' </summary>
    Private Sub rdoStop2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoStop2.Click
        rdoStop1.Checked = False
        rdoStop2.Checked = True
        _stop_bit = StopBit.Bit2
    End Sub

    ''' <summary>
    ''' デバイス情報表示.
    ''' </summary>
    Private Sub vfnReadDeviceInfo()

        ' Unit number and version come from separate calls; any failure shows the error and skips
        ' the dialog.
        Dim uiUnitNumber As Byte = 0
        Dim iRet As Integer
        Dim sbVersion As StringBuilder = New StringBuilder(0)

        ' ユニット番号
        iRet = SS232CRLSW.SS232CRLSW_unit_number(uiUnitNumber)
        If (RET_OK <> iRet) Then
            ' dll エラー
            vfnDllError("SS232CRLSW_unit_number", iRet)
            Exit Sub
        End If

        ' バージョンサイズ
        iRet = SS232CRLSW.SS232CRLSW_get_version_number(_id, sbVersion, 0)
        ' The first call passes a zero-size buffer; a non-negative result is the length needed for
        ' the version text, and a negative one is an error code.
        If (iRet < 0) Then
            ' dll エラー
            vfnDllError("SS232CRLSW_get_version_number", iRet)
            Exit Sub
        End If

        ' バージョン
        sbVersion = New StringBuilder(iRet)
        ' Second call with a buffer sized from the first result; this one fills in the text.
        iRet = SS232CRLSW.SS232CRLSW_get_version_number(_id, sbVersion, iRet)
        If (iRet < 0) Then
            ' dll エラー
            vfnDllError("SS232CRLSW_get_version_number", iRet)
            Exit Sub
        End If

        ' The unit number is shown as two hex digits, e.g. 10 appears as "0A".
        System.Windows.Forms.MessageBox.Show(String.Format("ユニット番号:[{0:X2}]" + ControlChars.CrLf + "{1}", uiUnitNumber, sbVersion.ToString()), "デバイス情報")

    End Sub

    ''' <summary>
    ''' コントール制御.
    ''' </summary>
    Private Sub vfnControlsLock(ByVal connect As Boolean)
        ' True enables the channel buttons and labels and disables the port and setting groups;
        ' False does the opposite.
        btnCh1.Enabled = connect
        btnCh2.Enabled = connect
        btnCh3.Enabled = connect
        btnCh4.Enabled = connect
        btnCh5.Enabled = connect
        btnCh6.Enabled = connect
        btnCh7.Enabled = connect
        btnCh8.Enabled = connect
        lblCh1.Enabled = connect
        lblCh2.Enabled = connect
        lblCh3.Enabled = connect
        lblCh4.Enabled = connect
        lblCh5.Enabled = connect
        lblCh6.Enabled = connect
        lblCh7.Enabled = connect
        lblCh8.Enabled = connect

        ' Captions are emptied in both directions so no stale on/off marks remain after a close.
        btnCh1.Text = ""
        btnCh2.Text = ""
        btnCh3.Text = ""
        btnCh4.Text = ""
        btnCh5.Text = ""
        btnCh6.Text = ""
        btnCh7.Text = ""
        btnCh8.Text = ""
        grpDevice.Enabled = Not connect
        grpSetting.Enabled = Not connect

    End Sub

    ''' <summary>
    ''' 出力ON/OFF表示
    ''' </summary>
    Private Sub vfnReadOutput()
        Dim iRet As Integer
        Dim iRead As Short = 0

        ' The state is read using the ID taken from the form at open time.
        iRet = SS232CRLSW.SS232CRLSW_read_output_data(_id, iRead)

        ' On failure _output keeps its previous value and the captions are left unchanged.
        If (RET_OK = iRet) Then
            ' 読み込み時の出力状態が正常なら
            _output = iRead

            ' 出力状態0-7毎にON/OFF
            btnCh1.Text = If(0 <> (_output And 1), "●", "○")
            ' Masks 1 to 128 cover bits 0 to 7; "●" marks an on channel and "○" an off one. Higher
            ' bits of the Short are not shown.
            btnCh2.Text = If(0 <> (_output And 2), "●", "○")
            btnCh3.Text = If(0 <> (_output And 4), "●", "○")
            btnCh4.Text = If(0 <> (_output And 8), "●", "○")
            btnCh5.Text = If(0 <> (_output And 16), "●", "○")
            btnCh6.Text = If(0 <> (_output And 32), "●", "○")
            btnCh7.Text = If(0 <> (_output And 64), "●", "○")
            btnCh8.Text = If(0 <> (_output And 128), "●", "○")
        Else
            ' dll エラー
            vfnDllError("SS232CRLSW_read_output_data", iRet)
        End If

    End Sub

    ''' <summary>
    ''' ファイル読込み.
    ''' </summary>
    Private Sub vfnReadIniFile()
        ' One builder is reused for every key; each read overwrites its contents.
        Dim sb As StringBuilder = New StringBuilder
        sb.Capacity = 32

        ' A missing file or key yields the default passed in, e.g. "COM1".
        GetPrivateProfileString("DEVICE", "COM", DEFAULT_COM, sb, 16, INI_FILE)
        _com = sb.ToString()
        GetPrivateProfileString("DEVICE", "ID", DEFAULT_ID.ToString(), sb, 16, INI_FILE)
        ' The ID is stored in decimal, e.g. 255, unlike the hex shown on the form. A value that is
        ' not a number from 0 to 255 falls back to the default.
        If (Not Byte.TryParse(sb.ToString(), _id)) Then
            _id = DEFAULT_ID
        End If

        GetPrivateProfileString("SETTING", "BAUDRATE", DEFAULT_BAUDRATE.ToString(), sb, 16, INI_FILE)
        If (Not UInteger.TryParse(sb.ToString(), _baudrate)) Then
            _baudrate = DEFAULT_BAUDRATE
        End If

        ' Values that parse but are out of range, such as a byte size of 9, pass here and are
        ' reset later in vfnValueToControl.
        GetPrivateProfileString("SETTING", "BYTE_SIZE", DEFAULT_BYTE_SIZE.ToString(), sb, 16, INI_FILE)
        If (Not Byte.TryParse(sb.ToString(), _byte_size)) Then
            _byte_size = DEFAULT_BYTE_SIZE
        End If

        ' Parity and stop bit are stored as their numeric byte values, because the constants are
        ' declared as Byte.
        GetPrivateProfileString("SETTING", "PARITY", DEFAULT_PARITY.ToString(), sb, 16, INI_FILE)
        If (Not Byte.TryParse(sb.ToString(), _parity)) Then
            _parity = DEFAULT_PARITY
        End If

        GetPrivateProfileString("SETTING", "STOP_BIT", DEFAULT_STOPBIT.ToString(), sb, 16, INI_FILE)
        If (Not Byte.TryParse(sb.ToString(), _stop_bit)) Then
            _stop_bit = DEFAULT_STOPBIT
        End If
    End Sub

    ''' <summary>
    ''' ファイル書き込み.
    ''' </summary>
    Private Sub vfnWriteIniFile()

        ' Called only after a successful open, so the file always holds the last settings that
        ' opened the port.
        WritePrivateProfileString("DEVICE", "COM", _com, INI_FILE)
        WritePrivateProfileString("DEVICE", "ID", _id.ToString(), INI_FILE)
        WritePrivateProfileString("SETTING", "BAUDRATE", _baudrate.ToString(), INI_FILE)
        WritePrivateProfileString("SETTING", "BYTE_SIZE", _byte_size.ToString(), INI_FILE)
        WritePrivateProfileString("SETTING", "PARITY", _parity.ToString(), INI_FILE)
        WritePrivateProfileString("SETTING", "STOP_BIT", _stop_bit.ToString(), INI_FILE)

    End Sub

    ''' <summary>
    ''' 変数→コントロール.
    ''' </summary>
    Private Sub vfnValueToControl()
        cboCom.Text = _com
        ' Two-digit upper-case hex, matching the base-16 parse in vfnControlToValue and
        ' bfnCheckControl.
        txtId.Text = _id.ToString("X2")
        cboSpeed.Text = _baudrate.ToString()

        Select Case (_byte_size)
            Case 8
                rdoBits8.Checked = True
                rdoBits7.Checked = False
            Case 7
                rdoBits8.Checked = False
                rdoBits7.Checked = True
            Case Else
                ' An unsupported value is replaced in the field only; the radio buttons keep their
                ' current state.
                _byte_size = DEFAULT_BYTE_SIZE
        End Select

        Select Case (_parity)
            Case Parity.None
                rdoParityNone.Checked = True
                rdoParityOdd.Checked = False
                rdoParityEven.Checked = False
            Case Parity.Odd
                rdoParityNone.Checked = False
                rdoParityOdd.Checked = True
                rdoParityEven.Checked = False
            Case Parity.Even
                rdoParityNone.Checked = False
                rdoParityOdd.Checked = False
                rdoParityEven.Checked = True
            Case Else
                _parity = DEFAULT_PARITY
        End Select

        Select Case (_stop_bit)
            Case StopBit.Bit1
                rdoStop1.Checked = True
                rdoStop2.Checked = False
            Case StopBit.Bit2
                rdoStop1.Checked = False
                rdoStop2.Checked = True
            Case Else
                _stop_bit = DEFAULT_STOPBIT
        End Select

    End Sub

    ''' <summary>
    ''' コントロール→変数に書き込み.
    ''' </summary>
    Private Sub vfnControlToValue()
        ' ストリング -> 変数
        _com = cboCom.SelectedItem
        ' Parsed as base 16; bfnCheckControl must already have accepted the text, or this throws.
        _id = Convert.ToByte(txtId.Text, 16)
        ' The combo's selected item, not its typed text, supplies the port and the speed.
        _baudrate = UInt32.Parse(cboSpeed.SelectedItem)

    End Sub

    ''' <summary>
    ''' コントロールチェック.
    ''' </summary>
    Private Function bfnCheckControl() As Boolean
        ' id
        Try
            ' Only the ID is checked. Empty text, non-hex characters, or values above FF such as
            ' "100" throw and are rejected.
            Dim id As Byte = Convert.ToByte(txtId.Text, 16)
        Catch
            System.Windows.Forms.MessageBox.Show("IDの値が不正です。" + ControlChars.CrLf + "00～FF", "入力エラー", System.Windows.Forms.MessageBoxButtons.OK)
            bfnCheckControl = False
            Exit Function
        End Try

        bfnCheckControl = True

    End Function

    ''' <summary>
    ''' エラー表示.
    ''' </summary>
    ''' <param name="txt">関数名</param>
    ''' <param name="code">エラーコード</param>
    Private Sub vfnDllError(ByVal txt As String, ByVal code As Long)
        ' The code is widened from the Integer results to Long for matching.
        Dim str As String

        Select Case code
            Case RET_ERR_OPEN
                str = "オープンエラー"
            Case RET_ERR_SEND
                str = "送信エラー"
            Case RET_ERR_READ
                str = "受信エラー"
            Case RET_ERR_SET_COM_STATE
                str = "通信設定エラー"
            Case RET_ERR_TIMEOUT
                str = "タイムアウトエラー"
            Case RET_ERR_NO_DELIMITER
                str = "デリミタ受信なしエラー"
            Case RET_ERR_BAUDRATE
                str = "通信速度設定エラー"
            Case RET_ERR_BYTE_SIZE
                str = "バイト長設定エラー"
            Case RET_ERR_PARITY
                str = "パリティ設定エラー"
            Case RET_ERR_STOP_BITS
                str = "ストップビット設定エラー"
            Case RET_ERR_RCV_FORMAT
                str = "応答フォーマットエラー"
            Case Else
                ' An unknown code shows the function name with an empty detail line.
                str = ""
        End Select

        MessageBox.Show(txt + ControlChars.CrLf + str, "Dll call error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub


#Region "Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' The designer-built controls exist only after InitializeComponent, so any setup that touches
    ''' them must follow this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'このコールは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化 を InitializeComponent() 呼び出しの後で追加します。
    End Sub

#End Region

End Class
End Namespace
