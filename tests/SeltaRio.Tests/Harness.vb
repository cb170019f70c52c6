Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a data folder of each test's own, and a user who answers the modal windows
''' that the program opens.
''' </summary>
Friend Module Harness

    ''' <summary>Points MyDataFolder and the send log at a new empty folder, with no schedule loaded.</summary>
    Function NewDataFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "seltario-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        MyDataFolder = dir
        MyMailSendLog = dir & "\sendlog.log"
        ' As at a new start: ReadSchedule keeps the old count when there is no SchIdx.dat.
        SchCount = 0
        SchMaxIdx = 0
        Return dir
    End Function

    ''' <summary>
    ''' A new data folder with a mailsender.ini written by WriteConfig and an address file of the
    ''' given lines.
    ''' </summary>
    Sub SetUpData(ParamArray addressLines() As String)
        NewDataFolder()
        MyFromAddress = "me@example.com"
        MyFromName = "Sender"
        MyBunrui = "Staff"
        MySmtpServer = "127.0.0.1"
        MySmtpPort = 2525
        MySmtpCertKbn = False
        MyPopLogin = False
        MySleepTime = 0
        RiyoSeigen = True
        MyAddressFile = MyDataFolder & "\address.csv"
        File.WriteAllLines(MyAddressFile, addressLines)
        WriteConfig()
    End Sub

    ''' <summary>SetUpData, then the main window started on it.</summary>
    Function StartMain(ParamArray addressLines() As String) As frmMain
        SetUpData(addressLines)
        Dim main As New frmMain
        main.Show()
        Return main
    End Function

    ''' <summary>The lines of a file in the data folder.</summary>
    Function DataLines(name As String) As String()
        Return File.ReadAllLines(Path.Combine(MyDataFolder, name))
    End Function

    ''' <summary>Lets the window work until the condition holds or the time is up.</summary>
    Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not condition() AndAlso watch.Elapsed.TotalSeconds < seconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Where stubs/mailservers.sh keeps the stored mail and the servers' logs.</summary>
    ReadOnly MailStubDir As String = If(Environment.GetEnvironmentVariable("MAIL_STUB_DIR"), "/tmp/seltario-mail")

    ''' <summary>Empties the SMTP stand-in's mail folder.</summary>
    Sub ClearMail()
        For Each eml As String In Directory.GetFiles(Path.Combine(MailStubDir, "mail"))
            File.Delete(eml)
        Next
    End Sub

    ''' <summary>The messages that the SMTP stand-in stored, in arrival order.</summary>
    Function Received() As MimeKit.MimeMessage()
        Return Directory.GetFiles(Path.Combine(MailStubDir, "mail")).OrderBy(Function(f) f).Select(Function(f) MimeKit.MimeMessage.Load(f)).ToArray()
    End Function

    ''' <summary>The lines that a server's log (smtp.log, dovecot/dovecot.log) gets while the action runs.</summary>
    Function LogLinesDuring(log As String, action As Action) As String()
        Dim before As Integer = File.ReadAllLines(Path.Combine(MailStubDir, log)).Length
        action()
        Return File.ReadAllLines(Path.Combine(MailStubDir, log)).Skip(before).ToArray()
    End Function

    ''' <summary>The rows of the address book editor's grid.</summary>
    Function Grid(editor As frmAddress) As DataTable
        Return CType(editor.DataGrid1.DataSource, DataSet).Tables("AddressTable")
    End Function

    ''' <summary>The [MAILADDRESS] column of a recipient list, top to bottom.</summary>
    Function Addresses(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).ToArray()
    End Function

End Module

''' <summary>
''' Answers each modal window once, as it opens: a MessageBox with the next of the given results (OK
''' when none is left), keeping its text in Messages; any other form, once it is the active window, with
''' the handler given for its type, closing the form when the handler fails (Dispose throws that
''' failure); any other with Cancel.
''' </summary>
Friend Class User
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly results As Queue(Of DialogResult)
    Private ReadOnly handlers As New Dictionary(Of Type, Action(Of Form))
    Private ReadOnly files As New Queue(Of KeyValuePair(Of FileDialog, String))
    Private ReadOnly seen As New HashSet(Of Form)
    Private failure As Exception
    Private WithEvents tmr As New Timer With {.Interval = 50}

    Sub New(ParamArray answers() As DialogResult)
        results = New Queue(Of DialogResult)(answers)
        tmr.Start()
    End Sub

    Function Answer(Of T As Form)(handler As Action(Of T)) As User
        handlers(GetType(T)) = Sub(f) handler(DirectCast(f, T))
        Return Me
    End Function

    ''' <summary>The next file dialog that opens is answered with this path and its open or save button.</summary>
    Sub ChooseFile(dialog As FileDialog, path As String)
        files.Enqueue(New KeyValuePair(Of FileDialog, String)(dialog, path))
    End Sub

    Private Shared Sub Choose(dialog As FileDialog, path As String)
        Dim field = Function(name As String) CType(GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog), Control)
        field("fileNameComboBox").Text = path
        CType(field("openSaveButton"), Button).PerformClick()
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse seen.Contains(f) Then Continue For
            ' Mono's Form.Close does nothing while another modal form is the active window, so a handler
            ' waits until the window manager has activated its form.
            If handlers.ContainsKey(f.GetType()) AndAlso Form.ActiveForm IsNot f Then Continue For
            seen.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetProperty("UIAMessage", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(results.Count > 0, results.Dequeue(), DialogResult.OK)
            ElseIf f.GetType().Name = "DialogForm" AndAlso files.Count > 0 Then
                Dim pick = files.Dequeue()
                f.BeginInvoke(Sub() Choose(pick.Key, pick.Value))
            ElseIf handlers.ContainsKey(f.GetType()) Then
                ' Run after this tick, so that the timer answers what the handler opens.
                Dim form As Form = f
                f.BeginInvoke(Sub()
                                  Try
                                      handlers(form.GetType())(form)
                                  Catch ex As Exception
                                      failure = ex
                                      form.Close()
                                  End Try
                              End Sub)
            Else
                f.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
        If failure IsNot Nothing Then Throw failure
    End Sub

End Class
