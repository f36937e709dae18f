' Checks a licence key held in the registry: it strips a checksum from the key, decrypts it, then
' validates the resulting 37-character string against this machine, the program code "AX9" and the
' system clock. Dates are packed as one character per field (day, month, years after 2014, each
' offset by 33) by the kate_to_str/str_to_kate family, and round-tripping a date through them
' drops the time of day so that comparisons work in whole days. get_fppp builds the nine-character
' machine id that the key must start with. load_chk_ukfff drives deco_rekie, which calls
' unpaka_kodak; the outcome is left in the shared fields kate, temp_kate and kate_unlokk.
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Range-checks a three-character packed date without building a DateTime: day 0–31, month 0–12
    ''' and year 2014–3000, each read as the character code minus 33.
    ''' </summary>
    Private Function chk_err_date(ByVal gf As String) As Boolean
        Dim j1 As Integer = Asc(Mid(gf, 1, 1)) - 33
        If j1 < 0 Then
            Return False
        End If
        If j1 > 31 Then
            Return False
        End If
        j1 = Asc(Mid(gf, 2, 1)) - 33
        If j1 < 0 Then
            Return False
        End If
        If j1 > 12 Then
            Return False
        End If
        j1 = Asc(Mid(gf, 3, 1)) - 33 + 2014
        If j1 < 2014 Then
            Return False
        End If
        If j1 > 3000 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns the stored key text, or "" when the registry value is missing.
    ''' </summary>
    Private Function get_uk_reg() As String
        Dim bot_pool2 As Object = My.Computer.Registry.GetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgacZD.Nlt}s}A"), dec_ts("ZUO`W]P"), Nothing)
        If bot_pool2 = Nothing Then
            Return ""
        End If
        Return bot_pool2.ToString()
    End Function
    ''' <summary>
    ''' Builds a multi-line diagnostic report of the clock, folder last-access days, stored dates,
    ''' the machine id and the raw registry key, ending with "End".
    ''' </summary>
    Private Function getsyst_stat() As String
        Dim z1 As String = ""
        Dim z4 As String
        Dim z3 As Date
        z1 = z1 & "NwDt: " & CType(Date.Now, String) & nl
        z4 = System.Environment.GetLogicalDrives().First()
        z3 = System.IO.File.GetLastAccessTime(z4)
        ' The packed format cannot hold years before 2014, so earlier access times are reported as
        ' "<2014" rather than being clamped to 2014.
        If z3.Year >= 2014 Then
            z1 = z1 & "LdLa: " & str_to_kate(kate_to_str(z3)) & nl
        Else
            z1 = z1 & "LdLa: <2014" & nl
        End If
        z4 = System.Windows.Forms.Application.StartupPath
        z3 = System.IO.File.GetLastAccessTime(z4)
        If z3.Year >= 2014 Then
            z1 = z1 & "AfLa: " & str_to_kate(kate_to_str(z3)) & nl
        Else
            z1 = z1 & "AfLa: <2014" & nl
        End If
        z4 = System.Environment.SystemDirectory()
        ' Mono gives no system directory (""), which reports as "<2014".
        If z4 <> "" Then z3 = System.IO.File.GetLastAccessTime(z4) Else z3 = Nothing
        If z3.Year >= 2014 Then
            z1 = z1 & "SdLa: " & str_to_kate(kate_to_str(z3)) & nl
        Else
            z1 = z1 & "SdLa: <2014" & nl
        End If
        z1 = z1 & "RgHd: " & hu_date.ToString() & nl
        z1 = z1 & "RgTU: " & tm_dateee.ToString() & nl
        z1 = z1 & "PgId: AX9" & nl
        z1 = z1 & "SyId: " & get_fppp() & nl
        z1 = z1 & nl
        z1 = z1 & "SyIk:" & nl
        z1 = z1 & get_uk_reg() & nl
        z1 = z1 & nl
        z1 = z1 & "End" & nl
        Return z1
    End Function
    ''' <summary>
    ''' Returns 0 for a valid decoded key, otherwise a negative code naming the first check that
    ''' failed. Characters 1–9 hold the machine id, 10–12 the expiry date, 13–15 the issue date,
    ''' 25–27 the program code and 37 a flag letter.
    ''' </summary>
    Private Function unpaka_kodak(ByVal julip As String, ByVal do_install As Boolean) As Short
        Dim julip_dat1 As Date
        Dim favvv As Date = Nothing
        If Len(julip) <> 37 Then
            Return -3
        End If
        If chk_err_date(Mid(julip, 10, 3)) = False Then
            Return -4
        End If
        If chk_err_date(Mid(julip, 13, 3)) = False Then
            Return -5
        End If
        If Mid(julip, 25, 3) <> "AX9" Then
            Return -7
        End If
        If Mid(julip, 1, 9) <> get_fppp() Then
            Return -9
        End If
        Dim dnow As Date
        ' A clock set before 7 June 2014 is rejected outright.
        dnow = New Date(2014, 06, 07, 0, 0, 0)
        favvv = str_to_kate(kate_to_str(Date.Now))
        If dnow > favvv Then
            Return -10
        End If
        ' Flags B and C skip the folder last-access checks. Every other flag rejects access days
        ' that lie after today, and rejects a startup folder whose access time is before 2014.
        If Mid(julip, 37, 1) = "B" Or Mid(julip, 37, 1) = "C" Then
        Else
            Dim z4 As String
            Dim z3 As Date
            z4 = System.Environment.GetLogicalDrives().First()
            z3 = System.IO.File.GetLastAccessTime(z4)
            If z3.Year >= 2014 Then
                z3 = str_to_kate(kate_to_str(z3))
                favvv = str_to_kate(kate_to_str(Date.Now))
                If z3 > favvv Then
                    Return -11
                End If
            End If
            z4 = System.Windows.Forms.Application.StartupPath
            z3 = System.IO.File.GetLastAccessTime(z4)
            If z3.Year < 2014 Then
                Return -16
            End If
            z3 = str_to_kate(kate_to_str(z3))
            favvv = str_to_kate(kate_to_str(Date.Now))
            If z3 > favvv Then
                Return -17
            End If
            z4 = System.Environment.SystemDirectory()
            z3 = System.IO.File.GetLastAccessTime(z4)
            If z3.Year >= 2014 Then
                z3 = str_to_kate(kate_to_str(z3))
                favvv = str_to_kate(kate_to_str(Date.Now))
                If z3 > favvv Then
                    Return -18
                End If
            End If
        End If
        ' During install, the issue day must lie between today minus seven days and today. For
        ' example, a key issued on 1 March installs through 8 March; on 9 March, 1 March + 7 is
        ' earlier than today, giving -20.
        If do_install = True Then
            julip_dat1 = str_to_kate(Mid(julip, 13, 3))
            favvv = str_to_kate(kate_to_str(Date.Now))
            If julip_dat1 > favvv Then
                Return -19
            End If
            julip_dat1 = julip_dat1.AddDays(7)
            If favvv > julip_dat1 Then
                Return -20
            End If
        Else
            julip_dat1 = str_to_kate(Mid(julip, 13, 3))
            favvv = str_to_kate(kate_to_str(Date.Now))
            If julip_dat1 > favvv Then
                Return -12
            End If
        End If
        ' Flags A and C restart hu_date at install time; it is persisted before the later check
        ' reads it back.
        If do_install = True Then
            If Mid(julip, 37, 1) = "A" Or Mid(julip, 37, 1) = "C" Then
                hu_date = Date.Now
                save_hu_date_regg()
            End If
        End If
        julip_dat1 = str_to_kate(kate_to_str(hu_date))
        favvv = str_to_kate(kate_to_str(Date.Now))
        If julip_dat1 > favvv Then
            Return -13
        End If
        ' The expiry day itself is still valid; only a day strictly before today fails with -14.
        julip_dat1 = str_to_kate(Mid(julip, 10, 3))
        favvv = str_to_kate(kate_to_str(Date.Now))
        If julip_dat1 < favvv Then
            Return -14
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Like str_to_kate, but two more characters carry the hour and minute.
    ''' </summary>
    Friend Function str_to_kate_hs(ByVal jep As String) As DateTime
        Dim skov(4) As Integer
        skov(0) = Asc(Mid(jep, 1, 1)) - 33
        skov(1) = Asc(Mid(jep, 2, 1)) - 33
        skov(2) = Asc(Mid(jep, 3, 1)) - 33 + 2014
        skov(3) = Asc(Mid(jep, 4, 1)) - 33
        skov(4) = Asc(Mid(jep, 5, 1)) - 33
        Dim bkov As DateTime = New DateTime(skov(2), skov(1), skov(0), skov(3), skov(4), 0, 0)
        Return bkov
    End Function
    ''' <summary>
    ''' Decodes three packed characters into a midnight DateTime. A field code below 33 gives a
    ''' negative value, which the DateTime constructor rejects.
    ''' </summary>
    Friend Function str_to_kate(ByVal jep As String) As DateTime
        Dim skov(2) As Integer
        skov(0) = Asc(Mid(jep, 1, 1)) - 33
        skov(1) = Asc(Mid(jep, 2, 1)) - 33
        skov(2) = Asc(Mid(jep, 3, 1)) - 33 + 2014
        Dim bkov As DateTime = New DateTime(skov(2), skov(1), skov(0), 0, 0, 0, 0)
        Return bkov
    End Function
    ''' <summary>
    ''' Packs day, month, year offset, hour and minute. Years before 2014 are clamped to offset 0.
    ''' </summary>
    Friend Function kate_hs_to_strr(ByVal jep As DateTime) As String
        Dim skov(4) As Integer
        skov(0) = jep.Day
        skov(1) = jep.Month
        skov(2) = jep.Year - 2014
        skov(3) = jep.Hour
        skov(4) = jep.Minute
        If skov(2) < 0 Then
            skov(2) = 0
        End If
        Return Chr(skov(0) + 33) & Chr(skov(1) + 33) & Chr(skov(2) + 33) & Chr(skov(3) + 33) & Chr(skov(4) + 33)
    End Function
    ''' <summary>
    ''' Packs a date as three characters; for example, 7 June 2014 gives Chr(40) &amp; Chr(39) &amp;
    ''' Chr(33). Years before 2014 encode as 2014.
    ''' </summary>
    Friend Function kate_to_str(ByVal jep As DateTime) As String
        Dim skov(2) As Integer
        skov(0) = jep.Day
        skov(1) = jep.Month
        skov(2) = jep.Year - 2014
        If skov(2) < 0 Then
            skov(2) = 0
        End If
        Return Chr(skov(0) + 33) & Chr(skov(1) + 33) & Chr(skov(2) + 33)
    End Function
    ''' <summary>
    ''' Mirrors an uppercase letter (A↔Z, B↔Y). Anything outside A–Z is treated as H, so it becomes
    ''' S.
    ''' </summary>
    Private Function zcor(ByVal kz As String) As String
        Dim f As Short = Asc(kz)
        If f < 65 Or f > 90 Then
            f = 72
        End If
        f = f - 65
        f = 25 - f
        f = f + 65
        Return Chr(f)
    End Function
    ''' <summary>
    ''' Builds the nine-character machine id by interleaving three triples (profile path, stored
    ''' random value, computer name) one character at a time, and stores the result in tp.
    ''' </summary>
    Friend Function get_fppp() As String
        Dim mmm As String = load_randyy()
        Dim lll As String
        If Len(mmm) <> 10 Then
            ' With no ten-character stored value, a number from 111 to 999 is drawn. The "816"
            ' prefix guarantees three digits to slice, and each digit is shifted up by 20, so 345
            ' becomes "GHI" before it is stored.
            Randomize()
            Dim hhhh As Integer = Int((999 - 111) * Rnd() + 111)
            If hhhh < 111 Then
                hhhh = 111
            End If
            If hhhh > 999 Then
                hhhh = 999
            End If
            mmm = "816" & hhhh.ToString()
            mmm = mmm.Substring(Len(mmm) - 3, 3)
            Mid(mmm, 1, 1) = Chr(Asc(Mid(mmm, 1, 1)) + 20)
            Mid(mmm, 2, 1) = Chr(Asc(Mid(mmm, 2, 1)) + 20)
            Mid(mmm, 3, 1) = Chr(Asc(Mid(mmm, 3, 1)) + 20)
            send_randy(mmm)
        End If
        mmm = Mid(load_randyy(), 1, 3)
        ' The prefix pads short names so the last three characters always exist; "PC" gives "CPC",
        ' mirrored to "XKX".
        lll = "ZSC" & My.Computer.Name.ToUpper()
        lll = lll.Substring(Len(lll) - 3, 3)
        Mid(lll, 1, 1) = zcor(Mid(lll, 1, 1))
        Mid(lll, 2, 1) = zcor(Mid(lll, 2, 1))
        Mid(lll, 3, 1) = zcor(Mid(lll, 3, 1))
        Dim kkkk As String = ""
        Dim rrrr As String
        Dim vov As Short
        Dim pppp As String
        kkkk = System.Environment.GetFolderPath(System.Environment.SpecialFolder.UserProfile)
        pppp = "RKV" & kkkk.ToUpper()
        rrrr = pppp.Substring(Len(pppp) - 3, 3)
        Mid(rrrr, 1, 1) = zcor(Mid(rrrr, 1, 1))
        Mid(rrrr, 2, 1) = zcor(Mid(rrrr, 2, 1))
        Mid(rrrr, 3, 1) = zcor(Mid(rrrr, 3, 1))
        tp = ""
        ' With profile triple "YLY", stored "GHI" and name "XKX", the loop yields "YGXLHKYIX".
        For vov = 1 To 3
            tp =
                tp &
                Mid(rrrr, vov, 1) &
                Mid(mmm, vov, 1) &
                Mid(lll, vov, 1)
        Next
        Return tp
    End Function
    ''' <summary>
    ''' Returns "" on success or when no key is stored, and failure text otherwise. Only success
    ''' sets kate_unlokk, so callers must test that flag to tell a missing key apart from a valid
    ''' one. The override and bypass flags skip every check.
    ''' </summary>
    Friend Function load_chk_ukfff(ByVal show_alerts As Boolean) As String
        If kate_overide = True Or kate_bypass = True Then
            dsp_tiffyyy("")
            Return ""
        End If
        Dim waux_stress As String
        waux_stress = get_uk_reg()
        kate = ""
        kate_unlokk = False
        waux_stress = deco_rekie(waux_stress, False, show_alerts).ToString()
        If waux_stress <> "" Then
            ' "#" marks an empty registry value; it is logged but reported to the caller as "".
            If waux_stress = "#" Then
                alfi(18, "DK: Fail - No data -99")
                waux_stress = ""
            Else
                alfi(18, "DK: Fail - >>" & waux_stress & "<<")
            End If
            kate = temp_kate
            dsp_tiffyyy(waux_stress)
            Return waux_stress
        End If
        alfi(19, "DK: Ok")
        kate = temp_kate
        kate_unlokk = True
        dsp_tiffyyy("")
        Return ""
    End Function
    ''' <summary>
    ''' Validates in stages: length, then checksum, then decryption, then field checks. Later stages
    ''' run only when earlier ones pass, and the last one reached sets RetC.
    ''' </summary>
    Friend Function deco_rekie(ByVal jag As String, ByVal doing_install As Boolean, ByVal alerti As Boolean) As String
        Dim RetC As Short
        temp_kate = ""
        RetC = 0
        If jag = "" Then
            RetC = -99
        Else
            RetC = -15
            ' Only keys of 148 to 154 characters go on to the checksum stage.
            If Len(jag) > 154 Then
                RetC = -15
            ElseIf Len(jag) < 148 Then
                RetC = -15
            Else
                jag = getheksum(jag)
                If jag = "" Then
                    'checsum mm
                    RetC = -1
                Else
                    jag = decri(1, jag)
                    If jag = "" Then
                        RetC = -2
                    Else
                        RetC = unpaka_kodak(jag, doing_install)
                        ' The expiry and flag logs are guarded by length because a decoded string
                        ' of the wrong length still reaches this point.
                        If Len(jag) > 12 Then
                            alfi(201, "ExpD: - " & CType(str_to_kate(Mid(jag, 10, 3)), String))
                        Else
                            alfi(201, "ExpD: - UNA")
                        End If
                        If Len(jag) > 36 Then
                            alfi(202, "ORcd: - " & Mid(jag, 37, 1))
                        End If
                        If RetC < 0 Then
                            alfi(20, "UK/A: Fail - " & RetC)
                        Else
                            alfi(21, "UK/A: Ok")
                        End If
                    End If
                End If
            End If
        End If
        ' temp_kate holds the decoded text when decryption succeeded, or the input as it stood at
        ' the stage that failed.
        temp_kate = jag
        If RetC < 0 Then
            Dim aa As String = dec_ts("Vxgufukytmx}.Kp~)Ewtq" & ChrW(129))
            Dim msg_aa As String = aa & get_da_help(True, "61")
            ' Each later If overrides the message chosen by an earlier one. Codes -15 and -1 to -3
            ' also clear temp_kate, and codes with no matching test (such as -4, -7 or -18) keep
            ' the first, general message.
            If RetC = -15 Or RetC >= -3 Then
                aa = dec_ts("Vxgufukytmx}.Kp~)Fu" & ChrW(129) & "onu$Iuxqlhm:")
                msg_aa = aa & get_da_help(True, "51")
                temp_kate = ""
            End If
            If RetC = -19 Or RetC = -20 Then
                aa = dec_ts("Xsz{rn+Kp~)hit#e}xi{gi2")
                msg_aa = aa & get_da_help(True, "11")
            End If
            If RetC = -14 Then
                aa = dec_ts("Vxgufukytmx}.hit#E}xi{gi2")
                msg_aa = aa & get_da_help(True, "21")
            End If
            If RetC = -9 Then
                aa = dec_ts("Np~)iwqr|}aumknq%wp}l(Tesily$S||wir;")
                msg_aa = aa & get_da_help(True, "31")
            End If
            ' And binds tighter than Or, so this matches -10 to -13, or -16, -17 or -21.
            If RetC >= -13 And RetC <= -10 Or RetC = -16 Or RetC = -17 Or RetC = -21 Then
                aa = dec_ts("V||wir-Deui%Mv|pnugk6")
                msg_aa = aa & get_da_help(True, "41")
            End If
            ' An empty key returns "#" without a message box; every other failure returns its
            ' message text.
            If RetC = -99 Then
                aa = "#"
                msg_aa = ""
            Else
                If alerti = True Then
                    ' The title shows the code made positive; for example, -20 appears as "(20)".
                    MsgBox(msg_aa, MsgBoxStyle.Critical, dec_ts("Vxgufukytmx}.Kp~)Ewtq" & ChrW(129)) & " (" & (RetC * -1) & ")")
                End If
            End If
            Return aa
        End If
        Return ""
    End Function
End Class
