' Stand-in for the Domoticz server, which is not to be had here. It listens on 127.0.0.1 and
' answers the widget's two requests in Domoticz's JSON form:
'   json.htm?type=devices&rid=Idx                          a device (Data, LastUpdate)
'   json.htm?type=command&param=getuservariable&idx=Idx    a user variable (Value, LastUpdate)
' from a data file {"devices": [...], "uservariables": [...]} of items by idx, read afresh at
' each request. An idx that the file lacks gets a reply with no result.
' Usage: Domoticz.exe port datafile
Module Domoticz
    Sub Main(ByVal args As String())
        Dim Ecoute As New Net.HttpListener
        Ecoute.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        Ecoute.Start()
        Console.WriteLine("Domoticz stand-in on http://127.0.0.1:" & args(0) & "/, data from " & args(1))
        Do
            Dim Contexte = Ecoute.GetContext()
            Dim Requete = Contexte.Request.QueryString
            Dim Liste As String = Nothing, Idx As String = Nothing
            If Requete("type") = "devices" Then
                Liste = "devices" : Idx = Requete("rid")
            ElseIf Requete("type") = "command" AndAlso Requete("param") = "getuservariable" Then
                Liste = "uservariables" : Idx = Requete("idx")
            End If
            Dim Reponse As New JObject From {{"status", If(Liste Is Nothing, "ERR", "OK")}}
            If Liste IsNot Nothing Then
                Dim Item = JObject.Parse(IO.File.ReadAllText(args(1)))(Liste).FirstOrDefault(Function(i) i("idx").ToString() = Idx)
                If Item IsNot Nothing Then Reponse("result") = New JArray(Item)
            End If
            Dim Octets = Text.Encoding.UTF8.GetBytes(Reponse.ToString())
            Contexte.Response.ContentType = "application/json;charset=UTF-8"
            Contexte.Response.OutputStream.Write(Octets, 0, Octets.Length)
            Contexte.Response.Close()
            Console.WriteLine(Contexte.Request.Url.PathAndQuery & " => " & Reponse.ToString(Formatting.None))
        Loop
    End Sub
End Module
