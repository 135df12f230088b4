' Parses the loaded log text into one row per matched block, shows the rows in the lv2 list view,
' and merges them into three text lists that are saved under the models folder. gtlist4 splits
' curlog on "Model matching" and reads each block line by line. From each block it takes the time,
' spawn reference, matched model, airline text and engine text, and prepends them as a
' comma-separated row to the shared string dat. It then calls scrol(0) to fill lv2 from dat, and
' get_data(0), (1) and (2) to update nomatch, yesmatch and engines. Values such as usedefault,
' matched and msps are not reset for each block, so the order in which lines and blocks are read
' affects the result.
Partial Public Class Form1
    Inherits Form

    Public Sub gtlist4()
        ' Any runtime error jumps to ehand, which resumes at the following statement, so a failing
        ' step leaves its variable at its previous value and parsing goes on.
        On Error GoTo ehand
        Dim usedefault As Integer
        Application.DoEvents()
        List10.Items.Clear()
        ListBox3.Items.Clear()
        Dim atm As String()

        Dim a As Long
        Dim objecti As Boolean
        Dim objinfo As String

        Dim b As Long

        Dim fdat As String

        fdat = ""
        dcnt = 0

        callsgn = ""

        Dim lina As String()

        Dim msps As String
        Dim matched As String
        Dim eng As String

        matched = ""
        msps = ""

        Dim d As Integer
        Dim ctr As Integer

        Dim splitt As String()

        Dim ats As String

        Dim pref As Integer

        Dim ns As String = ""
        Dim c As String = ""
        Dim adl As String = ""
        Dim marr As String = ""

        ctr = 1

        dat = ""
        sel = 0

        selp = 0

        nomatch = ""
        yesmatch = ""
        engines = ""

        Dim cont As Boolean

        ' lv2 is rebuilt with seven columns. scrol later fills them in this order from the seven
        ' comma fields of each dat row.
        With lv2

            .Clear()
            .View = View.Details
            .FullRowSelect = True
            .Columns.Add("Time")
            .Columns.Add("Ref")
            .Columns.Add("Model")
            .Columns.Add("Airline").Width = 160
            .Columns.Add("Name of Model").Width = 160
            .Columns.Add("Plane Spawned").Width = 200
            .Columns.Add("Call Sign").Width = 80

        End With

        ' With no log text, lv2 keeps only its headers and the routine leaves early. get_data, the
        ' busy reset and hof are not reached on this path.
        If Trim(curlog) = "" Then Exit Sub

        eng = ""
        dat = ""
        ' Splitting on the phrase removes it. Each element after the first therefore starts with
        ' the rest of a header line, followed by the lines logged after it. Only elements
        ' containing "matched" are parsed.
        atm = Split(curlog, "Model matching")
        hon()

        For a = 0 To UBound(atm)

            If atm(a) <> "" Then

                If InStr(atm(a), "matched") > 0 Then

                    b = InStr(atm(a), "[INF]")

                    ats = ""

                    If b > 0 Then

                        ats = atm(a).Substring(0, b - 1)

                        b = InStr(ats, vbCr)
                        If b > 0 Then

                            ' When a line break comes before "[INF]", the text skips the break and
                            ' the nine characters after it, then everything up to and including
                            ' the next space.
                            ats = Mid(ats, b + 10)
                            ats = Mid(ats, InStr(ats, " ") + 1)

                        End If

                        ats = Trim(ats)

                        ' ats becomes the Time field: the text is cut at its last space and then
                        ' at its last colon. For example, a trimmed "16:58:6:695 x" becomes
                        ' "16:58:6:695" and then "16:58:6".
                        ats = ats.Substring(0, InStrRev(ats, " ") - 1)
                        ats = ats.Substring(0, InStrRev(ats, ":") - 1)

                    End If


                    lina = Split(atm(a), vbCr)

                    For d = 0 To UBound(lina)

                        If d = 0 Then

                            fdat = fdat + lina(d) + vbCrLf
                            '[INFO    : TERA - at] [16:58:6:695] Model matching  for: 'Aeroflot EI-DAL' with airline:'2011 credible licensing'
                            ns = Mid(lina(d), 3)

                            b = InStr(ns, "with airline:")
                            If b > 0 Then

                                ' An empty airline value sets the default-model flag. usedefault
                                ' is not cleared between blocks, so a flag left over from an
                                ' earlier block can still apply here.
                                If InStr(ns, "airline: ,") > 0 Then
                                    usedefault = 1

                                End If
                                ' An empty ICAO code in a block naming Airbus, Boeing or Embraer
                                ' switches the flag to 2, the "(NO ICAO)" label. Otherwise a
                                ' pending flag of 1 is dropped.
                                If InStr(ns, "ICAO Code:  and") > 0 Then
                                    'with airline:'` and ICAO Code: A321
                                    If InStr(ns, "Airbus") > 0 Or InStr(ns, "Boeing") > 0 Or InStr(ns, "Embraer") > 0 Then

                                        usedefault = 2

                                    End If


                                    If usedefault = 1 Then
                                        usedefault = 0

                                    End If
                                End If
                                ' b still holds the position of "with airline:" within ns.
                                ns = Trim(ns.Substring(0, b - 1))

                                fdat = fdat + lina(d) + vbCrLf
                            End If

                        Else
                            ' Noise lines are blanked, not removed, so that d stays aligned with
                            ' the split. A blanked line skips all parsing below.
                            If InStr(lina(d), "Got data") > 0 Or InStr(lina(d), "Updating") > 0 Or InStr(lina(d), "https") > 0 Then
                                lina(d) = ""
                            End If

                            ' This check runs before the second group of noise filters, so it also
                            ' counts lines that those filters then blank. The flag it sets is
                            ' turned into a label by the next "matched" line.
                            If InStr(LCase(lina(d)), "failed to model") > 0 Then
                                usedefault = 1
                                pref = pref + 1

                            End If

                            If InStr(lina(d), "Deleting") > 0 Or InStr(lina(d), "Recie") > 0 Or InStr(lina(d), "Telep") > 0 Then
                                lina(d) = ""

                            End If


                            If lina(d) <> "" Then

                                b = InStr(lina(d), "matched")
                                If b > 0 Then

                                    ''INFO]: obj: 2205014 Vehicle matched  with:'Airbus A320' airline:'United Airlines' IATA Code: UA and ICAO code: UAL and SNA
                                    ' Engine Type: Jet 2 and Wake Category: medium and Wing Span:0 and Wing Area: 124 and Wing Type: high FIN path8
                                    matched = Mid(lina(d), b + 14)
                                    ' Mid from b+14 skips "matched" and the seven characters after
                                    ' it. Turning the labels into commas lets the later Split
                                    ' return the model, airline and following text by position.
                                    matched = Replace(matched, "with:", ",")

                                    matched = Replace(matched, "airline:", ",")

                                    ' With the default flag set, a fourth field that has no space
                                    ' gets " ~ " appended; any other case gets "(Default Model)".
                                    ' The flag is cleared in both cases.
                                    If usedefault = 1 Then
                                        splitt = Split(matched, ",")
                                        If UBound(splitt) > 2 Then
                                            splitt(3) = Trim(splitt(3))
                                            If InStr(splitt(3), " ") = 0 Then
                                                matched = matched + " ~ "
                                                usedefault = 0

                                            End If

                                        End If
                                        If usedefault = 1 Then
                                            matched = matched + " (Default Model)"
                                            usedefault = 0

                                        End If

                                    End If
                                    If usedefault = 2 Then '[INFO    : TERA - at] [15:51:10:974] Model matching model for: '2 ADMIRAL FISHBASE' with airline:'737-700' and ICAO Code:  and 'laminar/c172/exterior/c172_cylinder left.obj'
                                        matched = matched + " (NO ICAO)"
                                        usedefault = 0

                                    End If

                                End If

                                If b = 0 Then
                                    b = InStr(lina(d), "Spawn")
                                    If b > 0 Then
                                        '[INFO    : TERA - at] [17:21:11:708] Spawn Swiss obj: 14777474 Spawn with:TML-ESC lat:47.411493 lon:8.556760 geo ang:0.0 dspnd
                                        '[INFO    : TERA - at] [17:48:42:306] Spawn Emirates obj: 14814622 Spawn with:GEC227 lat:25.282793 lon:55.364201 geo ang:90.0 dspnd:1
                                        usedefault = 0
                                        ' msps, the Ref field, is the text starting 17 characters
                                        ' after "Spawn" and ending before " lat:". A Spawn line
                                        ' also clears any pending default flag.
                                        msps = Mid(lina(d), b + 17)
                                        msps = msps.Substring(0, InStr(msps, " lat:") - 1)

                                    End If

                                    b = InStr(lina(d), "Setting")
                                    If b > 0 Then

                                        b = InStr(lina(d), "for")
                                        If b > 0 Then
                                            ' eng, the Call Sign field, is everything from four
                                            ' characters after the first "for" on the line.
                                            eng = Mid(lina(d), b + 4)
                                        End If

                                    End If

                                End If

                                b = InStr(lina(d), "[INF]")
                                If b > 0 Then
                                    lina(d) = Mid(lina(d), b + 6)

                                End If

                                If Trim(lina(d)) <> "" Then
                                    'INFO]: obj: 1813038 Vehicle matched  with:'Airbus A330-300' airline:'Norwegian' IATA Code: D8 and ICAO code: NOR and N35547 Time Queue:1
                                    'INFO]: obj: 1813038 Setting ABCD model  for: 'Norwegian LN-NIQ' N35547 Time Queue:1
                                    'INFO]: Spawn Norwegian obj: 1813038 Spawn with: lat: lon: geo ang:0.0 dspnd:0

                                End If

                            End If

                        End If

                    Next
                    Application.DoEvents()

                    ' If a block has no "matched" or "Spawn" line of its own, it reuses matched
                    ' and msps from the previous block.
                    lina = Split(matched, ",")

                    ' adl collects names missing from json, each once. The json test ignores case,
                    ' while the adl test is a case-sensitive substring match.
                    If InStr(LCase(json), LCase(ns)) = 0 Then
                        If InStr(adl, ns) = 0 Then
                            adl = adl + ns + ","

                        End If

                    End If

                    ' c is the fourth comma field, where the labels added above end up when
                    ' matched splits into exactly four parts. With fewer parts, c is a single
                    ' space, so no label test below matches.
                    If UBound(lina) > 2 Then

                        c = lina(3)

                    Else
                        c = " "
                    End If


                    If InStr(c, "(Def") > 0 And InStr(callsgn, msps) = 0 Then 'flights with default models
                        callsgn = callsgn + Trim(msps) + "#" + Trim(eng) + ","

                    End If

                    ' Rows are prepended, so dat lists blocks in reverse log order. Every row ends
                    ' with vbCrLf, which is why get_data skips the last split element.
                    dat = ats + "," + msps + "," + lina(0) + "," + lina(2) + "," + ns + "," + c + "," + eng + vbCrLf + dat

                    objecti = False

                    ' objecti marks three fixed model names that are listed the same way as
                    ' default models.
                    If Trim(c) = "Boeing 737" Or Trim(c) = "Airbus A320" Or Trim(c) = "Airbus A333" Then

                        objecti = True

                    End If

                    If InStr(c, "Default") > 0 Or (objecti = True) Then

                        ' objinfo joins the get_text4 result for model, name and c with the
                        ' trimmed model and third field. marr keeps every listed objinfo so that
                        ' the same text is added only once.
                        objinfo = get_text4(lina(0) + "," + ns + ">" + c) + ":" + Trim(lina(0)) + "," + Trim(lina(2))
                        lina(2) = Trim(lina(2))
                        cont = False
                        ' A row is not listed when c contains its trimmed third field and objinfo
                        ' contains "Lvr?".
                        If InStr(c, lina(2)) > 0 And InStr(objinfo, "Lvr?") > 0 Then
                            cont = True
                        End If

                        If cont = False Then
                            If InStr(marr, objinfo) = 0 Then

                                marr = marr + objinfo

                                ' Non-objecti rows whose objinfo contains "Mdl?" go to List10, and
                                ' all others go to ListBox3. Mid(…, 6) drops the first five
                                ' characters in both cases.
                                If InStr(objinfo, "Mdl?") > 0 And objecti = False Then

                                    objinfo = Mid(objinfo, 6)
                                    List10.Items.Add(objinfo)

                                Else
                                    objinfo = Mid(objinfo, 6)
                                    ListBox3.Items.Add(objinfo)

                                End If

                            End If
                        End If


                    End If

                    dcnt = dcnt + 1

                    ' True is -1 in Visual Basic, so ctr rises by one until it reaches 21. For
                    ' example, 20 - (-1) gives 21, and 21 - 0 stays 21.
                    ctr = ctr - (ctr < 21)


                End If

            End If

        Next

        Application.DoEvents()

        scrol(0)

        atm = Split(adl, ",")
        chval = 1

        Application.DoEvents()

        ' Each call reads dat separately and updates its own list: 0 nomatch, 1 yesmatch, 2
        ' engines.
        get_data(0)
        get_data(1)
        get_data(2)

        If dat = "" Then


            a = MsgBox("Log contains No Flight Information.", MsgBoxStyle.Information)

        End If

        busy = False

        hof()


        Exit Sub
ehand:
        Resume Next
    End Sub

    ''' <summary>
    ''' Merges dat rows into the list chosen by a, stores the list back in its shared variable, and
    ''' saves it under the models folder. Errors resume at the next statement.
    ''' </summary>
    Public Sub get_data(a As Integer)
        On Error Resume Next


        Dim strData As String()
        Dim lineData As String()
        Dim b As Integer
        Dim tmps As String
        Dim tar As String
        Dim nnx As Long
        Dim [rem] As String
        Dim wr As Boolean
        Dim rep As String

        If a = 0 Then
            rep = nomatch
        ElseIf a = 1 Then
            rep = yesmatch
        Else
            rep = engines
        End If

        strData = Split(dat, vbCrLf)

        ' The loop stops one short because dat ends with vbCrLf, leaving an empty last element.
        For b = 0 To UBound(strData) - 1

            lineData = Split(strData(b), ",")


            ' a = 0 takes rows whose sixth field has "Default", and a = 1 takes the rest. a = 2
            ' never matches here and is handled in the Else.
            If (InStr(lineData(5), "Default") > 0 And a = 0) Or (InStr(lineData(5), "Default") = 0 And a = 1) Then

                tmps = lineData(3) + "," + lineData(4) + "," + lineData(5)


                ' The stored entry holds fields 3 to 5, but the duplicate test looks only for
                ' fields 3 and 4 as a substring.
                If InStr(rep, lineData(3) + "," + lineData(4)) = 0 Then

                    wr = True

                    'replace the model id if it already exists but with a different name/airline

                    nnx = InStr(rep, lineData(3))
                    If nnx > 0 Then
                        nnx = InStr(CInt(nnx), rep, vbCrLf)
                    End If
                    ' The entry is inserted on its own line after the first line containing field
                    ' 3, and that line is kept. For example, with rep "X,A,M1⏎Y,B,M2⏎" and a new
                    ' entry "X,C,M3", the result is "X,A,M1⏎X,C,M3⏎Y,B,M2⏎".
                    If nnx > 0 Then
                        [rem] = rep.Substring(0, nnx - 1)
                        tar = Mid(rep, nnx)

                        rep = [rem] + vbCrLf + tmps + tar

                    Else
                        rep = rep + tmps + vbCrLf
                    End If

                End If

            Else
                ' For a = 2, every row is checked. Fields 2 to 5 form the entry, which is appended
                ' unless that exact text is already present.
                If InStr(rep, lineData(2) + "," + lineData(3) + "," + lineData(4) + "," + lineData(5)) = 0 And a = 2 Then
                    tmps = lineData(2) + "," + lineData(3) + "," + lineData(4) + "," + lineData(5)
                    rep = rep + tmps + vbCrLf
                    wr = True
                End If

            End If
        Next

        ' The file name follows a: no-match, matched or models inside the models folder under the
        ' startup path.
        tmps = Application.StartupPath + "\models\"
        If a = 0 Then
            tmps = tmps + "no-match"
            nomatch = rep
        ElseIf a = 1 Then
            tmps = tmps + "matched"
            yesmatch = rep

        Else
            tmps = tmps + "models"
            engines = rep
        End If


        ' Only a new entry sets wr. Otherwise the file is left untouched.
        If wr = True Then
            savetext(tmps, rep)

        End If

    End Sub

    ''' <summary>
    ''' Fills lv2 from dat (when aa is 0 or 2, or sdat is empty) or else from sdat. It colours each
    ''' row by its model label and records a colour code in datt. The function never sets a return
    ''' value, so it returns 0.
    ''' </summary>
    Public Function scrol(aa As Integer) As Integer
        On Error GoTo ehand

        Dim a As Integer
        Dim b As Long
        Dim c As String()
        Dim aac As Integer
        Dim pos As Single

        If sel < 0 Or dat = "" Then
            sel = 0
        End If

        If aa = 0 Or sdat = "" Or aa = 2 Then
            c = Split(dat, vbCrLf)
        Else
            c = Split(sdat, vbCrLf)
        End If
        ' datt has one slot per split row but is indexed by b, the count of non-empty rows, so
        ' slot n belongs to the nth shown item.
        ReDim datt(UBound(c))
        For a = 0 To UBound(c)

            If c(a) <> "" Then
                Dim fields As String()

                fields = Split(c(a), ",")
                If UBound(fields) > 4 Then
                    If UBound(fields) > 5 Then

                    End If
                End If

                ' Items(a) expects item a to be the one just added. This holds while lv2 starts
                ' empty and no blank row comes before this one.
                lv2.Items.Add(fields(0))
                lv2.Items(a).SubItems.Add(fields(1))
                lv2.Items(a).SubItems.Add(fields(2))
                lv2.Items(a).SubItems.Add(fields(3))
                lv2.Items(a).SubItems.Add(fields(4))

                For aac = 1 To 4
                    lv2.Items(a).SubItems(aac).ForeColor = Color.Black

                Next

                If UBound(fields) > 4 Then
                    If InStr(fields(5), "(Default") > 0 Then

                        ' A default label is removed when the sixth field contains the first word
                        ' of the fourth field. For example, "Airbus Industrie" gives "Airbus",
                        ' which matches "'Airbus A320' (Default Model)".
                        fields(3) = Trim(fields(3))

                        pos = InStr(fields(3), " ")

                        If pos > 0 Then
                            fields(3) = fields(3).Substring(0, pos - 1)
                        End If

                        pos = InStr(LCase(fields(5)), LCase(fields(3)))
                        If pos > 0 Then
                            fields(5) = Replace(fields(5), "(Default Model)", "")
                        End If


                    End If

                    ' With item style turned off, sub items 1 to 5 keep the colours and font set
                    ' on them here.
                    lv2.Items(a).UseItemStyleForSubItems = False

                    lv2.Items(a).SubItems.Add(fields(5))
                    lv2.Items(a).SubItems(5).ForeColor = Color.FromArgb(53, 60, 114)
                    lv2.Items(a).SubItems(5).Font = New Font(lv2.Font, FontStyle.Bold)
                    ' Red (datt 1) marks a remaining default label, Boeing 737 or Airbus A320;
                    ' this list differs from objecti in gtlist4. Blue-violet (datt 2) marks "ICAO"
                    ' or "~". Other rows keep datt at 0.
                    If InStr(fields(5), "(Default") > 0 Or Trim(fields(5)) = "Boeing 737" Or Trim(fields(5)) = "Airbus A320" Then

                        lv2.Items(a).ForeColor = Color.Red
                        datt(b) = 1

                    Else

                        If InStr(fields(5), "ICAO") > 0 Or InStr(fields(5), "~") > 0 Then

                            lv2.Items(a).ForeColor = Color.BlueViolet
                            datt(b) = 2

                        End If

                    End If
                    lv2.Items(a).SubItems.Add(fields(6))

                End If

                ' gtlist4 writes seven fields per row, so an eighth column appears only when field
                ' text itself contains a comma.
                If UBound(fields) > 6 Then

                    lv2.Items(a).SubItems.Add(fields(7))

                End If

                b = b + 1
            End If

        Next

        Exit Function

ehand:
        Resume Next
    End Function

End Class
