' Shared test helper: starts the register stand-in stubs/Kasse (built beforehand, see its project) on a free
' port with a temporary copy of its data file, and collects its console output (journal, prints, receipts).
Public Class KasseStandIn
    Implements System.IDisposable

    Private ReadOnly prozess As System.Diagnostics.Process
    Private ReadOnly datei As String
    Private ReadOnly zeilen As New System.Collections.Generic.List(Of String)
    Private ReadOnly _port As Integer
    Private abgleiche As Integer

    Public ReadOnly Property Port As Integer
        Get
            Return _port
        End Get
    End Property

    Private Sub New(port As Integer, datei As String, exe As String)
        _port = port
        Me.datei = datei
        Dim info As New System.Diagnostics.ProcessStartInfo("mono", """" & exe & """ " & port & " """ & datei & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .CreateNoWindow = True,
            .StandardOutputEncoding = New System.Text.UTF8Encoding(False)}
        prozess = New System.Diagnostics.Process With {.StartInfo = info}
        AddHandler prozess.OutputDataReceived, Sub(s, e)
                                                   If e.Data IsNot Nothing Then SyncLock zeilen : zeilen.Add(e.Data) : End SyncLock
                                               End Sub
        prozess.Start()
        prozess.BeginOutputReadLine()
    End Sub

    Public Shared Function Starte(Optional zusatzHardwareID As String = Nothing) As KasseStandIn
        ' CodeBase: the test assembly's own folder, also when the runner runs a shadow copy
        Dim wurzel = System.IO.Path.GetDirectoryName(New System.Uri(GetType(KasseStandIn).Assembly.CodeBase).LocalPath)
        Do Until System.IO.File.Exists(System.IO.Path.Combine(wurzel, "Kassenfamilie.sln"))
            wurzel = System.IO.Path.GetDirectoryName(wurzel)
            If wurzel Is Nothing Then Throw New System.IO.FileNotFoundException("Kassenfamilie.sln nicht gefunden")
        Loop
        Dim exe = System.IO.Path.Combine(wurzel, "stubs", "Kasse", "bin", "Debug", "net48", "Kasse.exe")
        Dim datei = System.IO.Path.GetTempFileName()
        System.IO.File.Copy(System.IO.Path.Combine(wurzel, "stubs", "Kasse", "Kassendaten.txt"), datei, True)
        If zusatzHardwareID IsNot Nothing Then
            System.IO.File.AppendAllText(datei, vbLf & "HARDWARE" & vbTab & zusatzHardwareID & vbLf, New System.Text.UTF8Encoding(False))
        End If
        Dim frei As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        frei.Start()
        Dim port = CType(frei.LocalEndpoint, System.Net.IPEndPoint).Port
        frei.Stop()
        Dim kasse As New KasseStandIn(port, datei, exe)
        If Not kasse.WarteAufAusgabe("Kasse bereit auf 127.0.0.1:" & port, 20000) Then
            Dim bisher = kasse.Gelesen()
            kasse.Dispose()
            Throw New System.TimeoutException("Kasse nicht gestartet: " & bisher)
        End If
        Return kasse
    End Function

    ' The register prints before it answers, but its output is read here on another thread. A request
    ' it does not know is answered, and its error line printed, after all that came before: once that
    ' line is read, so is everything the register printed before the caller's last answer.
    Public Function Ausgabe() As String
        Dim marke = "ABGLEICH" & System.Threading.Interlocked.Increment(abgleiche)
        Using c As New System.Net.Sockets.TcpClient("127.0.0.1", _port)
            Dim anfrage = System.Text.Encoding.ASCII.GetBytes("#" & marke & "|CMD_ABGLEICH|#")
            c.GetStream().Write(anfrage, 0, anfrage.Length)
            c.GetStream().ReadByte()
        End Using
        WarteAufAusgabe("Fehler " & marke & " ")
        Return Gelesen()
    End Function

    Private Function Gelesen() As String
        SyncLock zeilen
            Return String.Join(vbLf, zeilen)
        End SyncLock
    End Function

    Public Function WarteAufAusgabe(text As String, Optional ms As Integer = 5000) As Boolean
        Dim ende = System.DateTime.Now.AddMilliseconds(ms)
        Do
            If Gelesen().Contains(text) Then Return True
            If System.DateTime.Now > ende OrElse prozess.HasExited Then Return Gelesen().Contains(text)
            System.Threading.Thread.Sleep(20)
        Loop
    End Function

    Public Sub Dispose() Implements System.IDisposable.Dispose
        Try
            If Not prozess.HasExited Then prozess.Kill() : prozess.WaitForExit(5000)
        Catch ex As System.InvalidOperationException
        End Try
        prozess.Dispose()
        Try
            System.IO.File.Delete(datei)
        Catch ex As System.IO.IOException
        End Try
    End Sub
End Class
