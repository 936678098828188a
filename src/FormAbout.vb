''' <summary>
''' About dialog: clicking one of its pictures passes a web or mail address to Process.Start so the
''' system opens it with its default handler, and its button closes the form.
''' </summary>
Public Class FormAbout

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Process.Start("http://author-site.example")
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Process.Start("http://author-site.example")
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        ' The subject line ends with the application title read from the assembly information, so
        ' the message names whichever program shows this dialog.
        Process.Start("mailto:contact@author-site.example?subject=About logiciel " + My.Application.Info.Title)
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Process.Start("http://author-site.example/DON.html")
    End Sub

    Private Sub FormAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

  
End Class
