Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a data folder of each test's own, and a user who answers the modal windows
''' that the program opens.
''' </summary>
Friend Module Harness

    ''' <summary>Points MyDataFolder and the send log at a new empty folder.</summary>
    Function NewDataFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "seltario-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        MyDataFolder = dir
        MyMailSendLog = dir & "\sendlog.log"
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

    ''' <summary>The [MAILADDRESS] column of a recipient list, top to bottom.</summary>
    Function Addresses(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text).ToArray()
    End Function

End Module

''' <summary>
''' Answers each modal window once, as it opens: a MessageBox with the next of the given results (OK
''' when none is left), keeping its text in Messages; any other form with the handler given for its
''' type.
''' </summary>
Friend Class User
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly results As Queue(Of DialogResult)
    Private ReadOnly handlers As New Dictionary(Of Type, Action(Of Form))
    Private ReadOnly seen As New HashSet(Of Form)
    Private WithEvents tmr As New Timer With {.Interval = 50}

    Sub New(ParamArray answers() As DialogResult)
        results = New Queue(Of DialogResult)(answers)
        tmr.Start()
    End Sub

    Function Answer(Of T As Form)(handler As Action(Of T)) As User
        handlers(GetType(T)) = Sub(f) handler(DirectCast(f, T))
        Return Me
    End Function

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not seen.Add(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetProperty("UIAMessage", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(results.Count > 0, results.Dequeue(), DialogResult.OK)
            ElseIf handlers.ContainsKey(f.GetType()) Then
                ' Run after this tick, so that the timer answers what the handler opens.
                Dim form As Form = f
                f.BeginInvoke(Sub() handlers(form.GetType())(form))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub

End Class
