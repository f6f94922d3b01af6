<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' What the tests share: a data folder made from the schema and example rows beside the OleDb stand-in,
' 001's settings, and its main form as the program starts it.
Module TestUmgebung
    Friend ReadOnly Property Einstellungen As PririLor.My.MySettings
        Get
            Return PririLor.My.MySettings.Default
        End Get
    End Property

    ' A fresh data folder with Artikel.mdb, User.mdb and Schankanlage.mdb; the settings point at it.
    Function NeuerDatenordner() As String
        Dim Ordner As String = Path.Combine(Path.GetTempPath(), "PririLor.Tests." & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Ordner)
        For Each Db As String In {"Artikel", "User", "Schankanlage"}
            Dim Datei As String = Path.Combine(Ordner, Db & ".mdb")
            File.WriteAllBytes(Datei, New Byte() {})
            For Each Teil As String In {"schema", "beispiel"}
                Dim Sql As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Teil, Db & ".sql")
                If File.Exists(Sql) Then Ausfuehren(Datei, File.ReadAllText(Sql))
            Next
        Next
        Einstellungen.flexX_Datenverzeichnis = Ordner
        Return Ordner
    End Function

    Sub Ausfuehren(Datei As String, Sql As String, ParamArray Werte() As Object)
        Dim Verbindung As New OleDbConnection("Data Source=" & Datei)
        Verbindung.Open()
        Dim Befehl As New OleDbCommand(Sql, Verbindung)
        For Each Wert As Object In Werte
            Befehl.Parameters.AddWithValue("", Wert)
        Next
        Befehl.ExecuteNonQuery()
        Verbindung.Close()
    End Sub

    ' The rows of a query, each as the named columns joined by "|".
    Function Zeilen(Datei As String, Sql As String, ParamArray Spalten() As String) As List(Of String)
        Dim Ergebnis As New List(Of String)
        Dim Verbindung As New OleDbConnection("Data Source=" & Datei)
        Verbindung.Open()
        Dim Leser As OleDbDataReader = New OleDbCommand(Sql, Verbindung).ExecuteReader()
        While Leser.Read()
            Ergebnis.Add(String.Join("|", Spalten.Select(Function(s) CStr(Leser(s) & ""))))
        End While
        Leser.Close()
        Verbindung.Close()
        Return Ergebnis
    End Function

    ' A new default instance of the main form, shown: its Load reads the articles and operators.
    Function Hauptform() As frm_Hauptform
        PririLor.My.MyProject.Forms.frm_Hauptform = Nothing
        Dim Form As frm_Hauptform = PririLor.My.MyProject.Forms.frm_Hauptform
        Form.Show()
        Return Form
    End Function

    ' One tick of the synchronisation timer, as the timer runs it.
    Sub Takt(Form As frm_Hauptform)
        GetType(frm_Hauptform).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form, {Nothing, EventArgs.Empty})
    End Sub
End Module

' The serial link as stubs/serial lays it: socat joins two pseudo-terminals, COM2 (001's port, named
' like that in the settings, relative to the working directory) and COM1 (the dispenser's end, played
' by the tests). Mono opens a pseudo-terminal as a port only with stubs/serial/ptyshim.so preloaded.
Public Class Leitung
    Implements IDisposable
    ReadOnly Socat As Process
    Public ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "PririLor.Leitung." & Guid.NewGuid().ToString("N"))
    Public ReadOnly Anlage As IO.Ports.SerialPort

    Public Sub New()
        If Not (Environment.GetEnvironmentVariable("LD_PRELOAD") & "").Contains("ptyshim") Then
            Throw New InvalidOperationException("Run the tests with LD_PRELOAD=<repository>/stubs/serial/ptyshim.so")
        End If
        Directory.CreateDirectory(Ordner)
        Environment.CurrentDirectory = Ordner
        Socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=COM1 pty,raw,echo=0,link=COM2") With {.UseShellExecute = False})
        Dim Bis As Date = Now.AddSeconds(5)
        While Not (File.Exists("COM1") And File.Exists("COM2")) And Now < Bis
            Threading.Thread.Sleep(50)
        End While
        Anlage = New IO.Ports.SerialPort(Path.Combine(Ordner, "COM1"))
        Anlage.Open()
    End Sub

    ' What 001 sent since the last call (Mono's ReadExisting waits when nothing is there).
    Function Empfangen() As String
        Dim Text As String = ""
        While Anlage.BytesToRead > 0
            Text &= Anlage.ReadExisting()
        End While
        Return Text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Anlage.Close()
        Socat.Kill()
        Process.Start(New ProcessStartInfo("rm", "-rf " & Ordner) With {.UseShellExecute = False}).WaitForExit()
    End Sub
End Class
