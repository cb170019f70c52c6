''' <summary>
''' SMTP stand-in for the mailer's tests and tries, not part of the program. It listens on 127.0.0.1 at
''' the given port through the SmtpServer package, advertises AUTH LOGIN and PLAIN on the plain
''' connection, takes mail with or without authentication, lets an authenticating client in only with
''' the given user name and password, and stores every message it accepts as an .eml file.
''' Usage: SmtpStub PORT FOLDER USER PASSWORD
''' </summary>
Module Program

    Sub Main(args As String())
        Dim port As Integer = CInt(args(0))
        Dim options As ISmtpServerOptions = New SmtpServerOptionsBuilder().ServerName("localhost").Endpoint(
            Sub(b) b.Endpoint(New IPEndPoint(IPAddress.Loopback, port)).AllowUnsecureAuthentication(True).AuthenticationRequired(False)).Build()
        Dim services As New ComponentModel.ServiceProvider()
        services.Add(New EmlStore(args(1)))
        services.Add(New OneUser(args(2), args(3)))
        Dim running As Task = New Global.SmtpServer.SmtpServer(options, services).StartAsync(CancellationToken.None)
        Console.WriteLine("SmtpStub listening on 127.0.0.1:" & port)
        running.Wait()
    End Sub

End Module

''' <summary>Writes each accepted message to the folder as it came, one .eml file each, named in arrival order.</summary>
Class EmlStore
    Inherits MessageStore

    Private ReadOnly folder As String
    Private count As Integer

    Sub New(folder As String)
        Me.folder = folder
    End Sub

    Public Overrides Function SaveAsync(context As ISessionContext, transaction As IMessageTransaction, buffer As ReadOnlySequence(Of Byte), cancellationToken As CancellationToken) As Task(Of SmtpResponse)
        Dim name As String = Path.Combine(folder, Date.Now.ToString("yyyyMMdd-HHmmss-fff") & "-" & Interlocked.Increment(count).ToString("D4") & ".eml")
        File.WriteAllBytes(name, buffer.ToArray())
        Console.WriteLine("STORED " & name)
        Return Task.FromResult(SmtpResponse.Ok)
    End Function

End Class

''' <summary>Lets in the one user name and password it was given, and logs each attempt.</summary>
Class OneUser
    Inherits UserAuthenticator

    Private ReadOnly name As String, password As String

    Sub New(name As String, password As String)
        Me.name = name
        Me.password = password
    End Sub

    Public Overrides Function AuthenticateAsync(context As ISessionContext, user As String, password As String, cancellationToken As CancellationToken) As Task(Of Boolean)
        Dim ok As Boolean = user = name AndAlso password = Me.password
        Console.WriteLine("AUTH " & user & If(ok, " accepted", " refused"))
        Return Task.FromResult(ok)
    End Function

End Class
