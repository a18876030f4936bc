' Stand-in for the tax-code web service (namespace http://webservices.dotnethell.it/CodiceFiscale)
' that ZENLEVIO/webCF/Reference.vb calls through SoapHttpClientProtocol. It answers
' CalcolaCodiceFiscale over SOAP 1.1 on http://127.0.0.1:<port>/ (any path), computing the code
' from its inputs; the town codes come from comuni.txt beside the program.
' Start: mono webcf.exe <port>
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Module modWebCF

    Const NS_CF As String = "http://webservices.dotnethell.it/CodiceFiscale"
    Const NS_SOAP As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const MESI As String = "ABCDEHLMPRST"
    ' Values of 0-9 and A-Z in the odd positions of the code (1st, 3rd, ...).
    ReadOnly valDispari As Integer() = {1, 0, 5, 7, 9, 13, 15, 17, 19, 21, 2, 4, 18, 20, 11, 3, 6, 8, 12, 14, 16, 10, 22, 25, 24, 23}

    Dim lstComuni As New Dictionary(Of String, String)

    Sub Main(ByVal args As String())
        Dim porta As Integer = If(args.Length > 0, CInt(args(0)), 8732)
        For Each riga In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "comuni.txt"), Encoding.UTF8)
            Dim p = riga.Split(";"c)
            If riga.StartsWith("#") OrElse p.Length < 2 Then Continue For
            lstComuni(fnSoloLettere(p(0))) = p(1).Trim.ToUpper
        Next
        Dim ls As New HttpListener
        ls.Prefixes.Add("http://127.0.0.1:" & porta & "/")
        ls.Start()
        Console.WriteLine("webcf stand-in: http://127.0.0.1:" & porta & "/CodiceFiscale.asmx (" & lstComuni.Count & " comuni)")
        Do
            Dim ctx = ls.GetContext()
            Try
                fnRispondi(ctx)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    Private Sub fnRispondi(ByVal ctx As HttpListenerContext)
        Dim doc As New XmlDocument
        Dim risposta As String, esito As Integer = 200
        Try
            doc.Load(ctx.Request.InputStream)
            Dim nm As New XmlNamespaceManager(doc.NameTable)
            nm.AddNamespace("s", NS_SOAP)
            nm.AddNamespace("cf", NS_CF)
            Dim op As XmlElement = doc.SelectSingleNode("/s:Envelope/s:Body/cf:*", nm)
            If op Is Nothing OrElse op.LocalName <> "CalcolaCodiceFiscale" Then Throw New Exception("Operazione non gestita dallo stand-in: " & If(op Is Nothing, "", op.LocalName))
            Dim par = Function(nome As String) CStr(If(op.SelectSingleNode("cf:" & nome, nm)?.InnerText, ""))
            Dim cf = fnCalcolaCodiceFiscale(par("Cognome"), par("Nome"), par("Sesso"), par("ComuneNascita"), par("DataNascita"))
            risposta = "<CalcolaCodiceFiscaleResponse xmlns=""" & NS_CF & """><CalcolaCodiceFiscaleResult>" & cf & "</CalcolaCodiceFiscaleResult></CalcolaCodiceFiscaleResponse>"
        Catch ex As Exception
            esito = 500
            risposta = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & Global.System.Security.SecurityElement.Escape(ex.Message) & "</faultstring><detail /></soap:Fault>"
        End Try
        Dim b = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & NS_SOAP & """><soap:Body>" & risposta & "</soap:Body></soap:Envelope>")
        ctx.Response.StatusCode = esito
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = b.Length
        ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.Close()
    End Sub

    Public Function fnCalcolaCodiceFiscale(ByVal cognome As String, ByVal nome As String, ByVal sesso As String, ByVal comune As String, ByVal dataNascita As String) As String
        Dim data As Date
        If Not Date.TryParse(dataNascita, New CultureInfo("it-IT"), DateTimeStyles.None, data) Then Throw New Exception("Data di nascita non valida: " & dataNascita)
        sesso = sesso.Trim.ToUpper
        If sesso <> "M" AndAlso sesso <> "F" Then Throw New Exception("Sesso non valido: " & sesso)
        Dim codComune As String = Nothing
        ' Towns are looked up only in comuni.txt, matched by their letters alone with accents,
        ' spaces and apostrophes dropped, so a town missing from that file gets a SOAP fault here
        ' where the real service would give its code.
        If Not lstComuni.TryGetValue(fnSoloLettere(comune), codComune) Then Throw New Exception("Comune non trovato: " & comune)

        Dim cons = fnConsonanti(nome)
        If cons.Length >= 4 Then cons = cons(0) & cons.Substring(2)
        Dim cf = fnTreLettere(fnConsonanti(cognome), cognome) & fnTreLettere(cons, nome) &
                 (data.Year Mod 100).ToString("00") & MESI(data.Month - 1) &
                 (data.Day + If(sesso = "F", 40, 0)).ToString("00") & codComune
        Dim somma As Integer = 0
        For i = 0 To cf.Length - 1
            Dim v = If(Char.IsDigit(cf(i)), AscW(cf(i)) - AscW("0"c), AscW(cf(i)) - AscW("A"c))
            ' i is 0-based: even i is an odd position of the code.
            somma += If(i Mod 2 = 0, valDispari(v), v)
        Next
        Return cf & ChrW(AscW("A"c) + somma Mod 26)
    End Function

    ' Consonants first, then vowels, then X, three letters in all.
    Private Function fnTreLettere(ByVal cons As String, ByVal testo As String) As String
        Dim vocali = String.Concat(fnSoloLettere(testo).Where(Function(c) "AEIOU".Contains(c)))
        Return (cons & vocali & "XXX").Substring(0, 3)
    End Function

    Private Function fnConsonanti(ByVal testo As String) As String
        Return String.Concat(fnSoloLettere(testo).Where(Function(c) Not "AEIOU".Contains(c)))
    End Function

    ' Upper case, accents dropped, only A-Z kept.
    Private Function fnSoloLettere(ByVal testo As String) As String
        Return String.Concat(testo.Normalize(NormalizationForm.FormD).ToUpperInvariant.Where(Function(c) c >= "A"c AndAlso c <= "Z"c))
    End Function
End Module
