' Tests of the widget's jobs, each through Form1 as the program joins it (My.Forms.Form1),
' under Mono and Xvfb; the readings go to the Domoticz stand-in of stubs/Domoticz.

Public Class WidgetTests
    ''' <summary>
    ''' Exceptions that reach Application.ThreadException, shared by all tests. Demarrer clears the
    ''' list, and Attendre throws on the first entry, so an error raised in a widget handler
    ''' (including one rethrown from DocumentCompleted) fails the running test instead of going
    ''' unseen.
    ''' </summary>
    Private Shared ReadOnly Erreurs As New List(Of Exception)

    ''' <summary>
    ''' A shared constructor runs once per process, so the handler is added only once, however many
    ''' widgets the tests start.
    ''' </summary>
    Shared Sub New()
        AddHandler Application.ThreadException, Sub(s, e) Erreurs.Add(e.Exception)
    End Sub

    ' Pumps the widget's messages until the condition holds; an exception raised meanwhile fails the test.
    Private Shared Function Attendre(ByVal Condition As Func(Of Boolean)) As Boolean
        ' Fifteen-second ceiling: at the deadline the loop just stops, and the final Condition()
        ' call decides the result, so a timeout gives False for Assert.True to report rather than
        ' a hang.
        Dim Fin = Now.AddSeconds(15)
        While Not Condition() AndAlso Now < Fin AndAlso Erreurs.Count = 0
            ' DoEvents runs the widget's timer ticks, posted download completions and form closes
            ' on this thread; without it nothing the test waits for could happen.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        If Erreurs.Count > 0 Then Throw New Exception("Erreur du widget", Erreurs(0))
        ' The condition is checked once more after the loop, so one that turned true on the last
        ' pass still counts.
        Return Condition()
    End Function

    ''' <summary>
    ''' Each call gives a new GUID-named folder under the temp path, so no test reads an INI another
    ''' test left behind.
    ''' </summary>
    Private Shared Function NouveauFichier() As String
        Dim Dossier = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(Dossier)
        Return IO.Path.Combine(Dossier, "widget.ini")
    End Function

    Private Shared Function INI(Optional ByVal Texte As String = "Salon", Optional ByVal Aspect As String = "0", Optional ByVal Type As String = "0",
                                Optional ByVal Port As Integer = 9) As String
        Return String.Join(vbCrLf, "[Widget]", "icone=thermo.ico", "Texte=" & Texte, "Frequence=1", "aspect=" & Aspect, "prefixe=T", "suffixe=°C",
                           "[DZ]", "type=" & Type, "Adresse=127.0.0.1", "Port=" & Port, "Idx=1", "[Pos]", "hor=300", "vert=200")
    End Function

    ' Starts the widget as My.Application does, with the given INI (Nothing: the INI already there).
    Private Shared Function Demarrer(ByVal Contenu As String) As Form1
        ' Nothing keeps the current Fichier, so a start reads what the previous widget wrote, or
        ' finds no file when the test has just set a new path.
        If Contenu IsNot Nothing Then
            Fichier = NouveauFichier()
            IO.File.WriteAllText(Fichier, Contenu)
        End If
        Erreurs.Clear()
        ' With a Windows Forms synchronization context on the test thread, async completions such
        ' as WebClient's are posted back here and run inside Attendre's DoEvents.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' The My.Forms default instance is recreated after its form is disposed, so each Demarrer
        ' after a Close gets a new Form1.
        Dim Widget = Appli_Win_CyriRio.My.MyProject.Forms.Form1
        Widget.Show()
        Return Widget
    End Function

    ' The Domoticz stand-in, run as its own program on a free port of 127.0.0.1.
    Private Class Serveur
        Implements IDisposable
        ''' <summary>
        ''' Found by binding a listener to port 0, reading the port the system chose, then releasing
        ''' it for the server program.
        ''' </summary>
        Public ReadOnly Port As Integer
        Public ReadOnly Donnees As String = IO.Path.GetTempFileName()
        Private ReadOnly Programme As Process

        Public Sub New(ByVal Contenu As String)
            IO.File.WriteAllText(Donnees, Contenu)
            Dim Libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            Libre.Start()
            Port = CType(Libre.LocalEndpoint, Net.IPEndPoint).Port
            Libre.Stop()
            ' Runs Domoticz.exe from the test assembly's folder under mono, with the port and the
            ' data file as arguments; the quotes keep paths with spaces whole.
            Programme = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Serveur).Assembly.Location), "Domoticz.exe") & """ " & Port & " """ & Donnees & """") With {.UseShellExecute = False})
            ' Waits for a TCP connection to succeed, so the widget's first request does not reach
            ' a port nobody listens on yet.
            Assert.True(Attendre(AddressOf Ecoute))
        End Sub

        Private Function Ecoute() As Boolean
            Try
                Using Client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Return True
            Catch ex As Net.Sockets.SocketException
                Return False
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' After the kill, requests fail; the Releve test relies on this to get the error page
            ' once its Using block ends.
            Programme.Kill()
        End Sub
    End Class

    ''' <summary>
    ''' One device and one user variable, both with idx 1, matching Idx=1 in INI().
    ''' </summary>
    Private Const Donnees As String = "{""devices"": [{""idx"": ""1"", ""Data"": ""21.5 C"", ""LastUpdate"": ""2026-12-15 18:00:00""}]," &
        " ""uservariables"": [{""idx"": ""1"", ""Value"": ""Absent"", ""LastUpdate"": ""2026-12-15 07:30:00""}]}"

    <Fact>
    Public Sub SansINI_EcritLeModeleEtFerme()
        Fichier = NouveauFichier()
        Dim Message As Form = Nothing
        ' The message form is modal and would block Demarrer, so a timer ticking inside its
        ' message loop closes the first open form that is not Form1.
        Dim Fermeur As New Timer With {.Interval = 100}
        AddHandler Fermeur.Tick, Sub()
                                     Message = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) Not TypeOf f Is Form1)
                                     If Message IsNot Nothing Then Fermeur.Stop() : Message.Close()
                                 End Sub
        Fermeur.Start()
        Dim Widget = Demarrer(Nothing)

        Assert.NotNull(Message)
        Assert.True(Attendre(Function() Widget.IsDisposed))
        Assert.False(Widget.Timer1.Enabled)
        Dim Lignes = IO.File.ReadAllLines(Fichier)
        ' Only section lines and key names are compared, in file order; values are checked through
        ' LireINI.
        Assert.Equal({"[Widget]", "[DZ]", "[Pos]"}, Lignes.Where(Function(l) l.StartsWith("[")))
        Assert.Equal({"icone", "Texte", "Frequence", "aspect", "prefixe", "suffixe", "type", "Adresse", "Port", "Idx", "hor", "vert"},
                     Lignes.Where(Function(l) l.Contains("=")).Select(Function(l) l.Split("="c)(0)))
        Assert.Equal("thermo.ico", LireINI("Widget", "icone"))
    End Sub

    <Fact>
    Public Sub AvecINI_PositionTitreIconeAspectEtMinuteur()
        ' Each case gives an aspect value, then Label1's expected back and fore colors.
        For Each Cas In {Tuple.Create("0", Color.Black, Color.Chartreuse), Tuple.Create("1", Color.DarkGray, Color.Black)}
            Dim Widget = Demarrer(INI(Aspect:=Cas.Item1))
            Assert.Equal("Salon", Widget.Text)
            Assert.Equal(New Point(300, 200), Widget.Location)
            Assert.NotNull(Widget.NotifyIcon1.Icon)
            Assert.Equal(Cas.Item2, Widget.Label1.BackColor)
            Assert.Equal(Cas.Item3, Widget.Label1.ForeColor)
            Assert.True(Widget.Timer1.Enabled)
            ' Closing disposes the form, so the next Demarrer gets a new instance.
            Widget.Close()
        Next
    End Sub

    ' Type 0 reads a device's Data and type 1 a user variable's Value; the tray text is cut at 63 characters.
    <Theory>
    <InlineData("0", "Salon", "T 21.5 C °C")>
    <InlineData("1", "Salon", "T Absent °C")>
    <InlineData("0", "Station du jardin, au fond, entre la serre, le puits et le potager", "T 21.5 C °C")>
    Public Sub Releve_EtiquetteTexteDuPlateauEtReleveSuivant(ByVal Type As String, ByVal Texte As String, ByVal Etiquette As String)
        Dim Widget As Form1
        Using Domoticz As New Serveur(Donnees)
            Widget = Demarrer(INI(Texte:=Texte, Type:=Type, Port:=Domoticz.Port))
            ' "Wait..." is the label's text until the first reading arrives.
            Assert.True(Attendre(Function() Widget.Label1.Text <> "Wait..."))
            Assert.Equal(Etiquette, Widget.Label1.Text)
            ' In the third case Texte is exactly 63 characters, so cutting to 63 leaves Texte
            ' alone in the tray text.
            Assert.Equal(Strings.Left(Texte & " = " & Etiquette, 63), Widget.NotifyIcon1.Text)
            Assert.Equal(Widget.Label1.Width + 7, Widget.Width)

            ' The server rereads its data file at each request, so the widget's next timed request
            ' shows the new value.
            IO.File.WriteAllText(Domoticz.Donnees, Donnees.Replace("21.5", "22.0").Replace("Absent", "Present"))
            Etiquette = Etiquette.Replace("21.5", "22.0").Replace("Absent", "Present")
            Assert.True(Attendre(Function() Widget.Label1.Text = Etiquette))

            ' A reply with no result (the idx is gone), then the engine's error page (no server): the last reading stays.
            IO.File.WriteAllText(Domoticz.Donnees, "{""devices"": [], ""uservariables"": []}")
            ' TextBox1 holds the raw reply, so the wait ends once a reply without "result" has
            ' come.
            Assert.True(Attendre(Function() Not Widget.TextBox1.Text.Contains("result")))
        End Using
        ' After the server is killed, the browser engine's reply is an HTML error page.
        Assert.True(Attendre(Function() Widget.TextBox1.Text.StartsWith("<html>")))
        Assert.Equal(Etiquette, Widget.Label1.Text)
        Widget.Close()
    End Sub

    <Fact>
    Public Sub Quitter_FermeEtEcritLaPositionQueLeDemarrageSuivantRelit()
        Dim Widget = Demarrer(INI())
        Widget.Location = New Point(123, 45)
        Widget.Quitter_ToolStripMenuItem.PerformClick()

        Assert.True(Attendre(Function() Widget.IsDisposed))
        Assert.Equal("123", LireINI("Pos", "hor"))
        Assert.Equal("45", LireINI("Pos", "vert"))
        ' Exactly one hor= line shows the existing key was replaced in place, not added again.
        Assert.Single(IO.File.ReadAllLines(Fichier), Function(l) l.StartsWith("hor="))
        Assert.Single(IO.File.ReadAllLines(Fichier), Function(l) l.StartsWith("vert="))
        Dim Suivant = Demarrer(Nothing)
        Assert.Equal(New Point(123, 45), Suivant.Location)
        Suivant.Close()
    End Sub

    <Fact>
    Public Sub About_OuvreLaFenetreEtOKLaFerme()
        Dim Widget = Demarrer(INI())
        Widget.About_ToolStripMenuItem.PerformClick()

        ' Single() also asserts that exactly one About form is open.
        Dim About = Application.OpenForms.OfType(Of FormAbout)().Single()
        Assert.True(About.Visible)
        Assert.All({About.PictureBox1, About.PictureBox2, About.PictureBox3, About.PictureBox4}, Sub(p) Assert.NotNull(p.Image))
        About.Button1.PerformClick()
        Assert.True(Attendre(Function() Not About.Visible))
        Widget.Close()
    End Sub

    <Fact>
    Public Sub INI_ReglesDesFichiersINIDeWindows()
        Fichier = NouveauFichier()
        ' With no file at all, LireINI gives "".
        Assert.Equal("", LireINI("Widget", "Texte"))
        EcrireINI("Widget", "Texte", "Salon")
        ' DZ is missing, so EcrireINI appends the section header and the key at the end of the
        ' file.
        EcrireINI("DZ", "Port", "8080")
        EcrireINI("Widget", "aspect", " 1 ")
        ' Section and key match without regard to case, and the line is rewritten with the
        ' caller's spelling, hence "TEXTE=Cuisine" in the first key's place.
        EcrireINI("widget", "TEXTE", "Cuisine")
        ' The CRLF value makes ReadAllLines see "suffixe=" and then an empty line, which is the ""
        ' before [DZ].
        EcrireINI("Widget", "suffixe", vbCrLf)

        Assert.Equal({"[Widget]", "TEXTE=Cuisine", "aspect= 1 ", "suffixe=", "", "[DZ]", "Port=8080"}, IO.File.ReadAllLines(Fichier))
        Assert.Equal("Cuisine", LireINI("WIDGET", "texte"))
        ' The spaces are kept in the file and trimmed away on reading.
        Assert.Equal("1", LireINI("Widget", "Aspect"))
        Assert.Equal("", LireINI("Widget", "suffixe"))
        ' A missing key in an existing section and a missing section both read as "".
        Assert.Equal("", LireINI("DZ", "Idx"))
        Assert.Equal("", LireINI("Pos", "hor"))
    End Sub
End Class
