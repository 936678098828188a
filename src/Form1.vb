' Shows one value fetched from an HTTP JSON service in a small widget window with a tray icon. On
' load, settings come from the INI file through LireINI. If that file is missing, CreerINI writes
' a template and the form closes so the user can fill it in. Timer1 then drives each poll: its
' Tick builds a URL and navigates WebBrowser1, and DocumentCompleted parses the reply into Label1,
' the tray text and the tooltip. The fields set in Load are shared by both handlers, and the
' window position is written back to the INI on close.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Form1
    'Lecture du json
    Dim jsontext As String
    Dim Texte As String
    Dim Icone As String
    Dim Frequence As Integer
    Dim Adresse, Port As String
    Dim Idx As String
    Dim Aspect As String
    Dim Type As String
    Dim Prefixe, Suffixe, Info_bulle As String
    Public Chemin As String


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'acces a mon fichier ini
        Me.ShowInTaskbar = False

        ' The timer is switched off in this branch so no poll runs while the form closes.
        If Not IO.File.Exists(Fichier) Then
            Timer1.Enabled = False
            Me.Visible = False
            CreerINI()
            MsgBox("Renseigner le fichier INI => " + Fichier + " => puis redémarrer le programme")
            Me.Close()
        Else

            'Config form
            Me.Top = LireINI("Pos", "vert")
            Me.Left = LireINI("Pos", "hor")

            'Config widget
            Texte = LireINI("Widget", "Texte")
            Me.Text = Texte
            Icone = LireINI("Widget", "icone")
            NotifyIcon1.Icon = New Icon(Icone)
            ' Frequence is in seconds; Timer1_Tick multiplies it by 1000 for the interval.
            Frequence = LireINI("Widget", "Frequence")
            Aspect = LireINI("Widget", "Aspect")

            Prefixe = LireINI("Widget", "prefixe")
            Suffixe = LireINI("Widget", "suffixe")

            ' An empty or "0" Aspect gives the green-on-black LCD look, and any other value gives
            ' the LED look, matching the choices CreerINI documents.
            If Aspect = "" Or Aspect = "0" Then
                Label1.BackColor = Color.Black
                Label1.ForeColor = Color.Chartreuse
            Else
                Label1.BackColor = Color.DarkGray
                Label1.ForeColor = Color.Black
            End If

            'Config DZ
            Type = LireINI("DZ", "type")
            Adresse = LireINI("DZ", "Adresse")
            Port = LireINI("DZ", "Port")
            Idx = LireINI("DZ", "Idx")

            Timer1.Enabled = True
        End If
    End Sub
    Private Sub CreerINI()

        EcrireINI("Widget", "icone", "thermo.ico")
        EcrireINI("Widget", "Texte", "Widget 01")
        EcrireINI("Widget", "Frequence", "frequence de mise a jour (en seconde)")
        EcrireINI("Widget", "aspect", " 0=lcd 1=led")
        EcrireINI("Widget", "prefixe", "")
        EcrireINI("Widget", "suffixe", vbCrLf)
        EcrireINI("DZ", "type", " 0=dispositif 1=variable")
        EcrireINI("DZ", "Adresse", "192.xxx.xxx.xxx")
        EcrireINI("DZ", "Port", "xxxx")
        EcrireINI("DZ", "Idx", "xxx (Idx du dispositif ou de la variable)" & vbCrLf)
        EcrireINI("Pos", "hor", "150")
        EcrireINI("Pos", "vert", "150")

    End Sub
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        ' Stripping every square bracket turns the "result" array into a single object so
        ' JObject.Parse yields result("result") directly; this assumes the reply holds one entry.
        TextBox1.Text = WebBrowser1.DocumentText
        TextBox1.Text = Replace(TextBox1.Text, "[", "")
        TextBox1.Text = Replace(TextBox1.Text, "]", "")


        ' A reply that is not JSON (an error page) or has no result leaves the last reading shown.
        Dim result As JObject
        Try
            result = JObject.Parse(TextBox1.Text)
        Catch ex As JsonReaderException
            Exit Sub
        End Try
        If result("result") Is Nothing Then Exit Sub


        ' Devices report their reading as Data and variables as Value, while both carry LastUpdate
        ' for the tooltip.
        If Type = "" Or Type = "0" Then ' lecture dune mesure
            Label1.Text = Prefixe & " " & result("result")("Data").ToString & " " & Suffixe
            Info_bulle = result("result")("LastUpdate").ToString
        Else

            Label1.Text = Prefixe & " " & result("result")("Value").ToString & " " & Suffixe
            Info_bulle = result("result")("LastUpdate").ToString
        End If

        ' NotifyIcon.Text accepts at most 63 characters, so a long Texte or value is cut there.
        NotifyIcon1.Text = Strings.Left(Texte & " = " & Label1.Text, 63)
        ' The form width follows the label plus a 7-pixel margin, so the window resizes to each
        ' new reading.
        Me.Width = Label1.Width + 7
        ' One tooltip for the form's life, released with its components.
        Static ToolTip1 As New ToolTip(components)
        ToolTip1.ShowAlways = True
        ToolTip1.SetToolTip(Label1, "LastUpdate: " & Info_bulle)


    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The first tick at 1000 ms switches the timer to Frequence seconds, e.g. Frequence 30
        ' gives 30000 ms; later ticks leave the interval unchanged.
        If Timer1.Interval = 1000 Then Timer1.Interval = Frequence * 1000


        If Type = "" Or Type = "0" Then ' lecture dune mesure

            ' With Port 8080 and Idx 12, this requests ...:8080/json.htm?type=devices&rid=12, and
            ' the reply arrives in WebBrowser1_DocumentCompleted.
            WebBrowser1.Navigate("http://" + Adresse + ":" + Port + "/json.htm?type=devices&rid=" + Idx)
        Else ' lecture variable
            WebBrowser1.Navigate("http://" + Adresse + ":" + Port + "/json.htm?type=command&param=getuservariable&idx=" + Idx)

        End If


    End Sub

    Private Sub Quitter_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quitter_ToolStripMenuItem.Click
        Me.Close()
    End Sub


    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saving Left and Top here lets the next Load reopen the window where it was closed.
        EcrireINI("Pos", "hor", Me.Left)
        EcrireINI("Pos", "vert", Me.Top)
    End Sub

    Private Sub About_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About_ToolStripMenuItem.Click
        FormAbout.Visible = True
    End Sub
End Class
