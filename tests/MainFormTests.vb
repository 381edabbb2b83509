''' <summary>
''' Drives the main form as the program shows it, in a temporary current directory that holds its
''' INI file. The board's stand-in keeps its relays for the whole run, so each test leaves them off.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    Private Const INI_FILE As String = "SS_232C_RLSW_sample.ini"

    ''' <summary>
    ''' Captured before the constructor changes the current directory, so Dispose can restore it.
    ''' </summary>
    Private ReadOnly _home As String = Environment.CurrentDirectory
    ''' <summary>
    ''' A fresh random directory per test class instance, so each test starts with no INI file
    ''' unless it writes one.
    ''' </summary>
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private _form As SS_232C_RLSW.main

    Public Sub New()
        Directory.CreateDirectory(_dir)
        ' The form reads and writes its INI file relative to the current directory, so this keeps
        ' each test's file in _dir.
        Environment.CurrentDirectory = _dir
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is closed before the directory is restored and deleted, and the directory is
        ' restored first so the one being deleted is no longer current.
        If _form IsNot Nothing Then _form.Close()
        Environment.CurrentDirectory = _home
        Directory.Delete(_dir, True)
    End Sub

    Private Sub ShowForm()
        _form = New SS_232C_RLSW.main()
        _form.Show()
    End Sub

    ''' <summary>A private field of the form, such as a control.</summary>
    Private Function Field(ByVal name As String) As Object
        ' The name must match a field declared on main exactly; otherwise GetField returns Nothing
        ' and GetValue throws.
        Return GetType(SS_232C_RLSW.main).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(_form)
    End Function

    Private Function Ctl(ByVal name As String) As Control
        ' Controls are held in fields with a leading underscore, so "btnCh1" reads the field
        ' "_btnCh1".
        Return Field("_" & name)
    End Function

    Private Function Channels() As String
        ' Reads btnCh1 to btnCh8 in order, so the first character of the result belongs to channel
        ' 1.
        Return String.Concat(Enumerable.Range(1, 8).Select(Function(n) Ctl("btnCh" & n).Text))
    End Function

    Private Function Checked(ByVal ParamArray names As String()) As Boolean
        Return names.All(Function(n) DirectCast(Ctl(n), RadioButton).Checked)
    End Function

    ''' <summary>
    ''' Clicks the button and dismisses each message box that it shows, returning their captions and
    ''' texts (Mono's message box keeps its text in msgbox_text).
    ''' </summary>
    Private Function Click(ByVal name As String) As List(Of String)
        Dim boxes As New List(Of String)
        ' The timer ticks on the UI thread while the click's modal message box runs its own loop,
        ' which lets it close boxes that would otherwise block PerformClick.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    ' Copied with ToList because closing a box changes OpenForms during the loop.
                    For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If box.GetType().Name = "MessageBoxForm" Then
                            Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                            boxes.Add(box.Text & ":" & text)
                            box.Close()
                        End If
                    Next
                End Sub
            timer.Start()
            ' Declared as Object so PerformClick binds late and works for both Button and
            ' RadioButton targets.
            Dim target As Object = Ctl(name)
            target.PerformClick()
        End Using
        Return boxes
    End Function

    <Fact>
    Public Sub StartShowsTheSettingsOfTheIniFile()
        File.WriteAllText(INI_FILE, "[DEVICE]" & vbCrLf & "COM=COM2" & vbCrLf & "ID=10" & vbCrLf &
                          "[SETTING]" & vbCrLf & "BAUDRATE=19200" & vbCrLf & "BYTE_SIZE=7" & vbCrLf & "PARITY=1" & vbCrLf & "STOP_BIT=2" & vbCrLf)
        ShowForm()

        Assert.Equal("COM2", Ctl("cboCom").Text)
        ' The INI value 10 is shown in hex as "0A".
        Assert.Equal("0A", Ctl("txtId").Text)
        Assert.Equal("19200", Ctl("cboSpeed").Text)
        Assert.True(Checked("rdoBits7", "rdoParityOdd", "rdoStop2"))
        Assert.False(Checked("rdoBits8") OrElse Checked("rdoParityNone") OrElse Checked("rdoStop1"))
        ' Channel buttons stay disabled until the port is opened.
        Assert.False(Ctl("btnCh1").Enabled OrElse Ctl("btnCh8").Enabled)
    End Sub

    <Fact>
    Public Sub StartFallsBackToTheDefaultsForMissingOrBadValues()
        ' ID=300 lies outside 0 to 255 and falls back to FF; the absent COM and SETTING values
        ' take their defaults.
        File.WriteAllText(INI_FILE, "[DEVICE]" & vbCrLf & "ID=300" & vbCrLf)
        ShowForm()

        Assert.Equal("COM1", Ctl("cboCom").Text)
        Assert.Equal("FF", Ctl("txtId").Text)
        Assert.Equal("9600", Ctl("cboSpeed").Text)
        Assert.True(Checked("rdoBits8", "rdoParityNone", "rdoStop1"))
    End Sub

    <Fact>
    Public Sub OpenShowsTheRelaysAndTheDeviceAndSavesTheSettings()
        ShowForm()

        Assert.Equal({"デバイス情報:ユニット番号:[01]" & vbCrLf & "Ver.1.00 (stand-in)"}, Click("btnOpenClose"))
        Assert.Equal("Close", Ctl("btnOpenClose").Text)
        Assert.False(Ctl("grpDevice").Enabled OrElse Ctl("grpSetting").Enabled)
        Assert.True(Ctl("btnCh1").Enabled AndAlso Ctl("btnCh8").Enabled)
        Assert.Equal("○○○○○○○○", Channels())
        ' Settings are saved on a successful open, with the ID written in decimal (FF becomes 255)
        ' and the default none parity and one stop bit stored as 0.
        Assert.Equal({"[DEVICE]", "COM=COM1", "ID=255", "[SETTING]", "BAUDRATE=9600", "BYTE_SIZE=8", "PARITY=0", "STOP_BIT=0"}, File.ReadAllLines(INI_FILE))
    End Sub

    <Fact>
    Public Sub ChannelButtonsToggleTheirRelays()
        ShowForm()
        Click("btnOpenClose")

        Click("btnCh2")
        Click("btnCh3")
        ' _output is a Short bit mask: channel 2 sets bit 1 (2) and channel 3 sets bit 2 (4),
        ' giving 6; ● marks a relay that is on.
        Assert.Equal(6S, Field("_output"))
        Assert.Equal("○●●○○○○○", Channels())
        Click("btnCh2")
        Assert.Equal(4S, Field("_output"))
        Click("btnCh3")
        Assert.Equal("○○○○○○○○", Channels())
    End Sub

    <Fact>
    Public Sub LineSettingsReachTheBoardAndTheIniFile()
        ShowForm()
        Click("rdoBits7")
        Click("rdoParityEven")
        Click("rdoStop2")

        Click("btnOpenClose")

        Assert.Equal("Close", Ctl("btnOpenClose").Text)
        Assert.True(Checked("rdoBits7", "rdoParityEven", "rdoStop2"))
        ' Skip(5) passes the three DEVICE lines, the [SETTING] header and BAUDRATE; even parity is
        ' stored as 2 and two stop bits as 2.
        Assert.Equal({"BYTE_SIZE=7", "PARITY=2", "STOP_BIT=2"}, File.ReadAllLines(INI_FILE).Skip(5))
    End Sub

    <Fact>
    Public Sub CloseUnlocksTheSettingsAndClosingTheWindowClosesThePort()
        ShowForm()
        Click("btnOpenClose")
        Click("btnOpenClose")

        Assert.Equal("Open", Ctl("btnOpenClose").Text)
        Assert.False(Ctl("btnCh1").Enabled OrElse Ctl("btnCh8").Enabled)
        Assert.True(Ctl("grpDevice").Enabled AndAlso Ctl("grpSetting").Enabled)

        ' The port is left open when the window closes; the next open yields only the device box
        ' if closing the window released the port.
        Click("btnOpenClose")
        _form.Close()
        ShowForm()
        Assert.Single(Click("btnOpenClose"))
        Assert.Equal("Close", Ctl("btnOpenClose").Text)
    End Sub

    <Fact>
    Public Sub AnIdThatIsNotHexShowsAnInputErrorAndOpensNothing()
        ShowForm()
        Ctl("txtId").Text = "G1"
        Assert.Equal({"入力エラー:IDの値が不正です。" & vbCrLf & "00～FF"}, Click("btnOpenClose"))
        Assert.Equal("Open", Ctl("btnOpenClose").Text)
        ' The ID is rejected before anything is saved, so no INI file is written.
        Assert.False(File.Exists(INI_FILE))
    End Sub

    <Fact>
    Public Sub FailingDriverCallsShowTheirNameAndMessage()
        File.WriteAllText(INI_FILE, "[DEVICE]" & vbCrLf & "COM=COM2" & vbCrLf)
        ShowForm()
        ' The caption is the same for each driver failure, and the text names the failing call and
        ' then its message.
        Assert.Equal({"Dll call error:SS232CRLSW_open" & vbCrLf & "オープンエラー"}, Click("btnOpenClose"))
        Assert.Equal("Open", Ctl("btnOpenClose").Text)

        DirectCast(Ctl("cboCom"), ComboBox).SelectedItem = "COM1"
        Ctl("txtId").Text = "05"
        ' This open succeeds but the two later reads fail, and their boxes come in call order:
        ' output data first, then version.
        Dim boxes = Click("btnOpenClose")
        Assert.Equal("Dll call error:SS232CRLSW_read_output_data" & vbCrLf & "タイムアウトエラー", boxes(0))
        Assert.Equal("Dll call error:SS232CRLSW_get_version_number" & vbCrLf & "タイムアウトエラー", boxes(1))
        ' The settings are saved even though the later calls fail, with ID 05 written as 5.
        Assert.Equal({"[DEVICE]", "COM=COM1", "ID=5"}, File.ReadAllLines(INI_FILE).Take(3))
    End Sub

End Class
