' Fichier INI du widget, lu et écrit selon les règles des fichiers INI de Windows :
' sections et clés sans égard à la casse, une clé présente remplacée sur place.
Module ModuleINI
    'Chemin du fichier INI, dans le dossier du programme
    Public Fichier As String = IO.Path.ChangeExtension(Application.ExecutablePath, "ini")

    Public Function LireINI(ByVal Section As String, ByVal Cle As String) As String
        Dim Lignes = LireLignes()
        Dim Ligne = ChercherCle(Lignes, Section, Cle)
        If Ligne < 0 Then Return ""
        Return Mid(Lignes(Ligne), InStr(Lignes(Ligne), "=") + 1).Trim()
    End Function

    Public Sub EcrireINI(ByVal Section As String, ByVal Cle As String, ByVal Valeur As String)
        Dim Lignes = LireLignes()
        Dim Ligne = ChercherCle(Lignes, Section, Cle)
        Dim Debut = ChercherSection(Lignes, Section)
        If Ligne >= 0 Then
            Lignes(Ligne) = Cle & "=" & Valeur
        ElseIf Debut < 0 Then
            Lignes.Add("[" & Section & "]")
            Lignes.Add(Cle & "=" & Valeur)
        Else
            'Nouvelle clé après la dernière ligne non vide de sa section
            Ligne = FinSection(Lignes, Debut)
            While Lignes(Ligne - 1).Trim() = ""
                Ligne -= 1
            End While
            Lignes.Insert(Ligne, Cle & "=" & Valeur)
        End If
        IO.File.WriteAllText(Fichier, String.Join(vbCrLf, Lignes) & vbCrLf)
    End Sub

    Private Function LireLignes() As List(Of String)
        If Not IO.File.Exists(Fichier) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(Fichier))
    End Function

    Private Function ChercherSection(ByVal Lignes As List(Of String), ByVal Section As String) As Integer
        Return Lignes.FindIndex(Function(l) String.Equals(l.Trim(), "[" & Section & "]", StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function FinSection(ByVal Lignes As List(Of String), ByVal Debut As Integer) As Integer
        Dim Fin = Lignes.FindIndex(Debut + 1, Function(l) l.Trim().StartsWith("["))
        Return If(Fin < 0, Lignes.Count, Fin)
    End Function

    'Index de la ligne de la clé dans sa section, -1 si la section ou la clé manque
    Private Function ChercherCle(ByVal Lignes As List(Of String), ByVal Section As String, ByVal Cle As String) As Integer
        Dim Debut = ChercherSection(Lignes, Section)
        If Debut < 0 Then Return -1
        For i = Debut + 1 To FinSection(Lignes, Debut) - 1
            If Lignes(i).Contains("=") AndAlso String.Equals(Lignes(i).Split("="c)(0).Trim(), Cle, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function
End Module
