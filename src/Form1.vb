' Validates an exported Access database for one MO and one year, then stamps it with an
' identification row that carries a checksum. Button1_Click builds the .mdb path from the form
' inputs and runs TestCleni, TestKontrolyRS and TestUlovky in that order. Each test reads a whole
' table through OleDb and sets the shared Kod flag when a check fails, and the click handler then
' ends the application. While they run, the tests add to the shared KontrolniCislo total.
' ZapisIdentifikace adds a final term and writes the total into the Identifikace table, but only
' after all three tests have passed.
Imports System.Data
Imports System.Data.OleDb

Public Class Form1
    ''' <summary>
    ''' Error flag shared by the test methods. Button1_Click sets it to 0 before the tests, any
    ''' failing check sets it to 1, and the handler reads it after each test; the tests never clear
    ''' it.
    ''' </summary>
    Dim Kod As Integer
    ''' <summary>
    ''' MO number parsed from TextBox1 in Button1_Click, accepted only from 7000 to 7200, and
    ''' written to the Identifikace row.
    ''' </summary>
    Dim CisloMO As Integer
    Dim Rok As Integer
    ''' <summary>
    ''' Full path of the .mdb file, built in Button1_Click and read by every table method to form
    ''' its connection string.
    ''' </summary>
    Dim AdresaDatabaze As String
    ''' <summary>
    ''' Running checksum, reset to 0 on each click. TestCleni adds the weighted member counts,
    ''' TestKontrolyRS and TestUlovky add their row counts, and ZapisIdentifikace adds a date-based
    ''' term before storing it as the Kod column.
    ''' </summary>
    Dim KontrolniCislo As Long

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Default year shown at startup; every test compares the years in the database with this
        ' text, so changing it changes what passes.
        ComboBox1.Text = "2021"
    End Sub

    ''' <summary>
    ''' Quits the application at once through End.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        End
    End Sub

    ''' <summary>
    ''' Reads the member summary from Clenove, adds its weighted counts to KontrolniCislo, and
    ''' checks the total, the Rok field and the Datum field against the form year. Only row 0 is
    ''' examined; any further rows are ignored.
    ''' </summary>
    Private Sub TestCleni()
        'kontrolni cisla bude nasobena 5,3,1,2 - pro deti, dorost, dospele, duchodce

        Dim CN As New OleDb.OleDbConnection
        Dim Provider As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;"
        Dim DataFile As String = "Data Source = " & AdresaDatabaze
        ' Uses the Jet 4.0 provider for .mdb files. The adapter opens and closes this connection
        ' itself during Fill, so the code never opens it explicitly.
        CN.ConnectionString = Provider & DataFile

        Dim strSQL As String = "SELECT * FROM Clenove"
        Dim DBAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, CN)
        Dim dt As New DataTable
        ' The first step to open the export, so a missing file is reported here.
        Try
            DBAdapter.Fill(dt)
        Catch ex As Exception
            MsgBox(ex.Message)
            Kod = 1
            Return
        End Try

        Dim Pocet As Long = 0
        ' If any field cannot be read, the rest of the sum is skipped and the weighted term is not
        ' added, so the check fails.
        Try
            ' With an empty table, Rows(0) throws here, so Kod becomes 1 and Pocet stays 0, which
            ' also triggers the too-few-members warning below.
            Pocet = dt.Rows(0)("Deti")
            Pocet = Pocet + dt.Rows(0)("Dorost")
            Pocet = Pocet + dt.Rows(0)("Dospeli")
            Pocet = Pocet + dt.Rows(0)("Duchodci")
            ' Weighted term example: Deti 4, Dorost 2, Dospeli 10 and Duchodci 3 give Pocet 19 and
            ' add 20 + 6 + 10 + 6 = 42 to KontrolniCislo.
            KontrolniCislo = KontrolniCislo + 5 * dt.Rows(0)("Deti") + 3 * dt.Rows(0)("Dorost") + dt.Rows(0)("Dospeli") + 2 * dt.Rows(0)("Duchodci")
        Catch ex As Exception
            Kod = 1
        End Try

        ' A total below 11 only shows a warning; Kod is left unchanged, so this alone does not
        ' stop the run.
        If Pocet < 11 Then
            MsgBox("Máte zapsaný příliš malý počet členů MO!")
        End If

        Try
            ' The stored year must equal the form text. Any exception during the comparison, such
            ' as a missing row or an unreadable value, gives the same message and sets the same
            ' flag.
            If dt.Rows(0)("Rok") <> ComboBox1.Text Then
                MsgBox("Zjištěn nesoulad mezi zapsaným rokem v databázi a rokem, který máte nastaven na formuláři kontrolního prográmku! - Prosím, opravte to!")
                Kod = 1
            End If
        Catch ex As Exception
            MsgBox("Zjištěn nesoulad mezi zapsaným rokem v databázi a rokem, který máte nastaven na formuláři kontrolního prográmku! - Prosím, opravte to!")
            Kod = 1
        End Try

        Try
            ' The year of the export date must be the form year or the year after; for example,
            ' form year 2021 accepts 2021 and 2022. A value that CDate cannot convert is handled
            ' by the Catch.
            If CDate(dt.Rows(0)("Datum")).Year < ComboBox1.Text Or CDate(dt.Rows(0)("Datum")).Year > CInt(ComboBox1.Text) + 1 Then
                MsgBox("Neakceptovatelný údaj v poli Datum v záznamu v Tabulce Clenove. Je třeba zadat datum exportu! - Prosím, opravte to!")
                Kod = 1
            End If
        Catch ex As Exception
            MsgBox("Neakceptovatelný údaj v poli Datum v záznamu v Tabulce Clenove. Je třeba zadat datum exportu! - Prosím, opravte to!")
            Kod = 1
        End Try
    End Sub

    ''' <summary>
    ''' Checks every row of KontrolyRS for the badge number, the district number and the year of the
    ''' inspection date, and stops at the first bad row. An empty table counts as an error because
    ''' this export is mandatory.
    ''' </summary>
    Private Sub TestKontrolyRS()
        Dim CN As New OleDb.OleDbConnection
        Dim Provider As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;"
        Dim DataFile As String = "Data Source = " & AdresaDatabaze
        CN.ConnectionString = Provider & DataFile

        Dim strSQL As String = "SELECT * FROM KontrolyRS"
        Dim DBAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, CN)
        Dim dt As New DataTable
        DBAdapter.Fill(dt)

        If dt.Rows.Count < 1 Then
            MsgBox("Doplňte exportované záznamy kontrol rybářskou stráží! Tento export je povinný!")
            Kod = 1
            Return
        End If

        Dim PC As Long
        Dim PCS As String

        Dim I As Long
        Dim Pocet As Long = dt.Rows.Count
        ' The row count goes into the checksum before any row is checked. If a row fails, the
        ' checksum is never written, because the caller ends the application.
        KontrolniCislo = KontrolniCislo + Pocet
        For I = 0 To dt.Rows.Count - 1
            'cislo clena rybářské stráže
            Try
                ' Assigning the field to the Long PC converts it; a null or non-numeric value
                ' throws, and the Catch reports it as non-numeric.
                PC = dt.Rows(I)("CisloRS")
                If PC < 1 Then
                    MsgBox("Kontroly RS - Číslo odznaku člena RS musí být číselný údaj větší 0! Váš údaj na čádku ID " & dt.Rows(I)("ID") & " je nepřípustný! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Kontroly RS - Číslo odznaku člena RS musí být číselný údaj! Váš údaj na řádku ID " & dt.Rows(I)("ID") & " je nepřípustný! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            ' číslo revíru
            Try
                PC = dt.Rows(I)("RevirKontroly")

                ' District numbers must be six digits starting with 4, that is, 400000 to 499999
                ' inclusive.
                If PC < 400000 Or PC > 499999 Then
                    MsgBox("Kontroly RS - Číslo řevíru musí být číselný údaj větší než 400000! Váš údaj na řádku ID " & dt.Rows(I)("ID") & " je nepřípustný! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Kontroly RS - Číslo řevíru musí být číselný údaj větší než 400000! Váš údaj na řádku ID " & dt.Rows(I)("ID") & " je nepřípustný! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            ' DatumKontroly
            Try
                ' If the field cannot become a string, for example a null value, a fixed
                ' placeholder date is used instead. Its year, 1910, fails the comparison below
                ' unless that year is selected, so a missing date gets the same message as a wrong
                ' one.
                PCS = dt.Rows(I)("DatumKontroly")
            Catch ex As Exception
                PCS = "1.1.1910"
            End Try
            If Year(PCS) <> ComboBox1.Text Then
                MsgBox("Kontroly RS - Údaj Datum musí být vyplněn a musí odpovídat roku exportu dat! Údaj chybí nebo je nepřípustný na řádku ID " _
                       & dt.Rows(I)("ID") & "! Údaj doplňte a spusťe kontrolu znovu!")
                Kod = 1
                ' Exit Sub has the same effect here as the Exit For used by the other checks,
                ' because nothing follows the loop.
                Exit Sub
            End If
            ' Shows a countdown of the rows still to check; for example, 50 rows display 50 down
            ' to 1. Refresh repaints at once because the loop blocks the UI thread, and
            ' Button1_Click later replaces the text with the final result.
            LabelKontroly.Text = (Pocet - I)
            LabelKontroly.Refresh()
        Next I
    End Sub

    ''' <summary>
    ''' First checks the MO number typed on the form, then checks every catch record in Ulovky field
    ''' by field, stopping at the first bad field of the first bad row.
    ''' </summary>
    Private Sub TestUlovky()
        Dim CN As New OleDb.OleDbConnection
        Dim Provider As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;"
        Dim DataFile As String = "Data Source = " & AdresaDatabaze
        CN.ConnectionString = Provider & DataFile

        Dim strSQL As String = "SELECT * FROM Ulovky"
        Dim DBAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, CN)
        Dim dt As New DataTable
        Dim MO As Long
        Dim PC As Long
        Dim PCS As String

        DBAdapter.Fill(dt)

        If dt.Rows.Count < 1 Then
            MsgBox("Je třeba doplnit záznamy úlovků! Tento export je povinný!")
            Kod = 1
            Return
        End If

        Try
            ' The MO number is parsed and range-checked again here, separately from CisloMO; both
            ' must lie between 7000 and 7200.
            MO = CLng(TextBox1.Text)
            If MO < 7000 Or MO > 7200 Then
                MsgBox("Chyba v ručním zadání čísla MO na spouštěcím formuláři!")
                Kod = 1
                Return
            End If
        Catch ex As Exception
            MsgBox("Chyba v ručním zadání čísla MO na spouštěcím formuláři!")
            Kod = 1
            Return
        End Try
        Dim I As Long
        Dim Pocet As Long = dt.Rows.Count
        KontrolniCislo = KontrolniCislo + Pocet
        For I = 0 To dt.Rows.Count - 1
            'cislo MO
            Try
                PC = dt.Rows(I)("MO_Porizeni")
                ' Every record must belong to the MO typed on the form.
                If PC <> MO Then
                    MsgBox("Úlovky - Číslo MO musí odpovídat zadanému číslu MO na spouštěcím formuláři! Váš údaj " _
                           & dt.Rows(I)("MO_Porizeni") & " je nepřípustný! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Číslo MO musí odpovídat zadanému číslu MO na spouštěcím formuláři! Váš údaj " _
                       & dt.Rows(I)("MO_Porizeni") & " je nepřípustný! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            ' rok
            Try
                PC = dt.Rows(I)("Rok")
                If PC <> ComboBox1.Text Then
                    MsgBox("Úlovky - Rok záznamu úlovků musí odpovídat roku nastavení na spouštěcím formuláři! Váš údaj " _
                           & dt.Rows(I)("Rok") & " je nepřípustný! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Rok záznamu úlovků musí odpovídat roku nastavení na spouštěcím formuláři! Váš údaj " _
                       & dt.Rows(I)("Rok") & " je nepřípustný! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            '  číslo revíru
            Try
                PC = dt.Rows(I)("Revir")
                If PC < 400000 Or PC > 499999 Then
                    MsgBox("Úlovky - Chyba v čísle revíru! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v čísle revíru! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            '  číslo podrevíru
            Try
                PC = dt.Rows(I)("Podrevir")
                If PC < 0 Then
                    MsgBox("Úlovky - Chyba v čísle podrevíru! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v čísle podrevíru! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            ' test délky kuponu povolenky
            Try
                ' The permit coupon must be exactly 12 characters long. The next three checks
                ' split it into blocks of five, two and five characters.
                If Len(CStr(dt.Rows(I)("Kupon_Povolenky"))) <> 12 Then
                    MsgBox("Úlovky - Chyba v čísle kuponu povolenky! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v čísle kuponu povolenky! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            'test kontroly v kuponu povolenky - číslo druhové
            Try
                ' Characters 1 to 5 must convert to a number; the value itself is not checked
                ' further.
                PC = CLng(Mid(dt.Rows(I)("Kupon_Povolenky"), 1, 5))
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v druhovém čísle kuponu povolenky! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            'test kontroly v kuponu povolenky - číslo pořadové
            Try
                PC = CLng(Mid(dt.Rows(I)("Kupon_Povolenky"), 8, 5))
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v pořadovém čísle kuponu povolenky! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            'test kontroly v kuponu povolenky - správnost roku platnosti
            Try
                ' Characters 6 and 7 hold a two-digit year. For example, coupon 123452167890
                ' splits into 12345, 21 and 67890, and it passes only when the form year is 2021.
                PC = CLng(Mid(dt.Rows(I)("Kupon_Povolenky"), 6, 2))
                If PC <> ComboBox1.Text - 2000 Then
                    MsgBox("Úlovky - Chyba v čísle kuponu povolenky - chybný rok platnosti! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v čísle kuponu povolenky - chybný rok platnosti! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            'test čísla (kódu) ryby
            Try
                PC = dt.Rows(I)("Ryba")
                ' The fish code must lie between 0 and 25 inclusive.
                If PC < 0 Or PC > 25 Then
                    MsgBox("Úlovky - Chyba v čísle (kódu) ryby! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v čísle (kódu) ryby! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            'test počtu kusů
            Try
                ' PC keeps this piece count for the ratio check below, so no check that overwrites
                ' PC may be placed between here and there.
                PC = dt.Rows(I)("Ryba_KS")
                If PC < 0 Then
                    MsgBox("Úlovky - Chyba v počtu ks ryb! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v počtu ks ryb! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            'test počtu kg
            Try
                ' The weight is read as a string, so a fractional weight is not forced into a
                ' Long. It is compared numerically through implicit conversion, and PCS keeps it
                ' for the ratio check.
                PCS = dt.Rows(I)("Ryba_KG")
                If PCS < 0 Then
                    MsgBox("Úlovky - Chyba v počtu kg ryb! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v počtu kg ryb! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            ' Pieces and kilograms must be both zero or both non-zero; for example, 2 pieces with
            ' 0 kg fails, and so does 0 pieces with 1.5 kg. Unlike the other checks, this one
            ' leaves the whole Sub instead of the loop.
            If (PC = 0 And PCS > 0) Or (PC > 0 And PCS = 0) Then
                MsgBox("Úlovky - Chyba v poměru ks a kg - jeden údaj je nulový, druhý nenulový! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit Sub
            End If

            'test počtu docházek
            Try
                PC = dt.Rows(I)("Dochazky")
                If PC < 0 Then
                    MsgBox("Úlovky - Chyba v počtu docházek! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                    Kod = 1
                    Exit For
                End If
            Catch ex As Exception
                MsgBox("Úlovky - Chyba v počtu docházek! Chyba nalezena v záznamu ID " & dt.Rows(I)("ID") & "! Chybu opravte a spusťe kontrolu znovu!")
                Kod = 1
                Exit For
            End Try

            ' Shows the same countdown of remaining rows as in TestKontrolyRS.
            LabelUlovky.Text = (Pocet - I)
            LabelUlovky.Refresh()

        Next I
    End Sub

    ''' <summary>
    ''' Replaces the contents of Identifikace with one new row holding the MO, the year, today's
    ''' date and the final checksum.
    ''' </summary>
    Private Sub ZapisIdentifikace()
        Dim CN As New OleDb.OleDbConnection
        Dim Provider As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;"
        Dim DataFile As String = "Data Source = " & AdresaDatabaze
        CN.ConnectionString = Provider & DataFile

        'smazani predchoziho exportu
        Dim odaptr = New OleDb.OleDbDataAdapter("DELETE * FROM Identifikace", CN)
        Dim ds = New DataSet()
        ' Fill runs the DELETE command, which returns no rows; the table in the database is
        ' emptied and the DataSet stays empty.
        odaptr.Fill(ds, "Identifikace")

        'zapis aktualni identifikace
        odaptr = New OleDb.OleDbDataAdapter("SELECT * FROM Identifikace", CN)
        ds = New DataSet()
        odaptr.Fill(ds, "Identifikace")

        ' The command builder derives the INSERT command from the SELECT adapter, and Update uses
        ' that command to store the new row.
        Dim cbr As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(odaptr)

        ' Adds month times day, the year and the constant 1421; for example, month 3 and day 15
        ' add 45, plus the four-digit year, plus 1421. The stored total therefore depends on the
        ' day the export is written.
        KontrolniCislo = KontrolniCislo + (Today.Month * Today.Day) + Today.Year + 1421

        Dim NewRow As DataRow
        Try
            NewRow = ds.Tables("Identifikace").NewRow()
            NewRow("CisloMO") = CisloMO
            NewRow("RokExportu") = ComboBox1.Text
            NewRow("DatumExportu") = Today
            NewRow("Kod") = KontrolniCislo
            ds.Tables("Identifikace").Rows.Add(NewRow)
            ' Update sends the single added row; the success message appears only if no exception
            ' was raised before it.
            odaptr.Update(ds, "Identifikace")
            MsgBox("HOTOVO! Soubor můžete odeslat na Svaz Lipovec!")
        Catch ex As Exception
            MsgBox("Nepodařilo se uložit informace do tabulky Identifikace! Nelze odeslat na Svaz Lipovec!" & Chr(13) & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the whole check: it validates the inputs, builds the database path, then runs the three
    ''' tests in order, and writes the identification only if each test left Kod at 0.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Rok = CInt(ComboBox1.Text)
        ' Reset on every click so that a second run starts a fresh checksum.
        KontrolniCislo = 0
        Try
            CisloMO = CInt(TextBox1.Text)
            If CisloMO < 7000 Or CisloMO > 7200 Then
                MsgBox("Špatný rozsah čísla MO!")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Chyba v zadání číslo MO!")
            Exit Sub
        End Try


        ' Drops the last 22 characters of the executable's full path and appends
        ' "<MO>-<year>.mdb"; for example, MO 7100 and year 2021 give 7100-2021.mdb in what remains
        ' of the path.
        AdresaDatabaze = Mid(Application.ExecutablePath, 1, Len(Application.ExecutablePath) - 22) & TextBox1.Text & "-" & ComboBox1.Text & ".mdb"

        ' Kod is cleared only once. Because the tests only ever set it, a nonzero value after a
        ' test means that test found a problem.
        Kod = 0
        TestCleni()
        ' End stops the application immediately, so no later test and no ZapisIdentifikace call
        ' runs after a failure.
        If Kod > 0 Then
            LabelCleni.Text = "Zjištěna chyba!"
            LabelCleni.Refresh()
            MsgBox("Byly zjištěny problémy v datech počtu členů vaší MO." & Chr(13) & Chr(10) & "Je třeba je opravit a spustit test znovu!")
            End
        Else
            LabelCleni.Text = "Hotovo - OK!"
            LabelCleni.Refresh()
        End If

        TestKontrolyRS()
        If Kod > 0 Then
            LabelKontroly.Text = "Zjištěna chyba!"
            LabelKontroly.Refresh()
            MsgBox("Byly zjištěny problémy v datech. Je třeba je opravit a spustit test znovu!")
            End
        Else
            LabelKontroly.Text = "Hotovo - OK!"
            LabelKontroly.Refresh()
        End If

        TestUlovky()
        If Kod > 0 Then
            LabelUlovky.Text = "Zjištěna chyba!"
            LabelUlovky.Refresh()
            MsgBox("Byly zjištěny problémy v datech. Je třeba je opravit a spustit test znovu!")
            End
        Else
            LabelUlovky.Text = "Hotovo - OK!"
            LabelUlovky.Refresh()
        End If

        ' Reached only when all three tests left Kod at 0.
        ZapisIdentifikace()

    End Sub

End Class
