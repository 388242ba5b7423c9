''' <summary>
''' Runs the checker program's check and verifies which status labels it shows, how many message
''' boxes it raises and what it writes to the export's Identifikace table. The first test builds
''' Form1 in-process. All other tests start the built program through ProgramRun on a copy of the
''' sample export, changed by one SQL statement per case. A fault must end the program and leave
''' Identifikace empty. A refused club number must leave the program open.
''' </summary>
Public Class ExportTests

    ''' <summary>
    ''' Check sorts the label texts ordinally, giving "Hotovo" &lt; "Zjištěna" &lt; "připraveno", so
    ''' each expected string is written in that order and only counts how many labels hold each
    ''' text.
    ''' </summary>
    Private Const Ready = "připraveno...", Passed = "Hotovo - OK!", Failed = "Zjištěna chyba!"

    ' Day-dependent term that ZapisIdentifikace adds to the check number.
    Private Shared ReadOnly DayTerm As Integer = Today.Month * Today.Day + Today.Year + 1421

    <Fact>
    Public Sub StartShowsTheWindowWith2021Chosen()
        Using form As New Form1()
            form.Show()
            Assert.Equal("Kontrola exportu - verze z 20.1.2022", form.Text)
            Assert.Equal("2021", form.Controls("ComboBox1").Text)
        End Using
        ' Sends the window's destruction to the display, so no later test finds its labels.
        Windows.Forms.Application.DoEvents()
    End Sub

    <Fact>
    Public Sub KonecEndsTheProgram()
        Using run As New ProgramRun()
            ' The Konec button is found as a window of its own by its exact name and clicked five
            ' pixels inside its corner.
            ProgramRun.XDo($"mousemove --window {run.WaitFor("^Konec$")} 5 5 click 1")
            Assert.True(run.Program.WaitForExit(5000))
        End Using
    End Sub

    <Fact>
    Public Sub GoodExportIsStampedWithOneIdentifikaceRow()
        ' The seeded row is for year 2020, while the expected table holds a single row for 2021
        ' dated today, so the stamp replaces what was there rather than adding to it.
        Using run As New ProgramRun("INSERT INTO Identifikace VALUES (7105, 2020, '2021-01-05', 1);")
            Assert.Equal(String.Join("|", Passed, Passed, Passed), run.Check("7105"))
            Assert.Equal(1, run.Messages)
            Assert.False(run.Program.HasExited)
            ' 5*10 + 3*4 + 50 + 2*20 members, 3 inspections, 4 catches.
            Dim kod = 152 + 3 + 4 + DayTerm
            Assert.Equal($"7105|2021|{Today:yyyy-MM-dd} 00:00:00|{kod}", run.Sql("SELECT * FROM Identifikace"))
        End Using
    End Sub

    <Fact>
    Public Sub FewMembersOnlyWarn()
        Using run As New ProgramRun("UPDATE Clenove SET Deti = 1, Dorost = 1, Dospeli = 1, Duchodci = 1;")
            Assert.Equal(String.Join("|", Passed, Passed, Passed), run.Check("7105"))
            ' The low member counts raise one box more than the good export, yet all three labels
            ' still pass.
            Assert.Equal(2, run.Messages)
            ' With every member count set to 1, the member term is 5 + 3 + 1 + 2 = 11; the
            ' unchanged 3 inspections and 4 catches follow, giving 18 + DayTerm.
            Assert.Equal($"{5 + 3 + 1 + 2 + 3 + 4 + DayTerm}", run.Sql("SELECT Kod FROM Identifikace"))
        End Using
    End Sub

    <Theory>
    <InlineData("71x5")>
    <InlineData("7201")>
    Public Sub BadClubNumberIsRefusedAndTheProgramStaysOpen(club As String)
        Using run As New ProgramRun()
            ' A malformed or foreign club number leaves every label at its ready text after a
            ' single box.
            Assert.Equal(String.Join("|", Ready, Ready, Ready), run.Check(club))
            Assert.Equal(1, run.Messages)
            Assert.False(run.Program.HasExited)
        End Using
    End Sub

    ''' <summary>A fault ends the program at its own step, with nothing stamped.</summary>
    Private Shared Sub AssertFault(change As String, labels As String, Optional club As String = "7105")
        Using run As New ProgramRun(change)
            Assert.Equal(labels, run.Check(club))
            Assert.True(run.Program.HasExited)
            ' sqlite3 prints the count as text, so "0" means the fault left no stamp in
            ' Identifikace.
            Assert.Equal("0", run.Sql("SELECT COUNT(*) FROM Identifikace"))
        End Using
    End Sub

    <Theory>
    <InlineData("UPDATE Clenove SET Rok = 2020;")>
    <InlineData("UPDATE Clenove SET Datum = '2023-01-01';")>
    <InlineData("UPDATE Clenove SET Datum = '2020-12-31';")>
    <InlineData("DELETE FROM Clenove;")>
    <InlineData("UPDATE Clenove SET Datum = NULL;")>
    Public Sub MembersFaultEndsTheProgram(change As String)
        AssertFault(change, String.Join("|", Failed, Ready, Ready))
    End Sub

    <Fact>
    Public Sub MissingExportEndsTheProgram()
        ' The run's export is saved as 7105-2021.mdb, so club 7106 names a file that is not there.
        AssertFault("", String.Join("|", Failed, Ready, Ready), "7106")
    End Sub

    <Theory>
    <InlineData("DELETE FROM KontrolyRS;")>
    <InlineData("UPDATE KontrolyRS SET CisloRS = 'x' WHERE ID = 2;")>
    <InlineData("UPDATE KontrolyRS SET CisloRS = '0' WHERE ID = 2;")>
    <InlineData("UPDATE KontrolyRS SET RevirKontroly = 500000 WHERE ID = 2;")>
    <InlineData("UPDATE KontrolyRS SET DatumKontroly = NULL WHERE ID = 2;")>
    <InlineData("UPDATE KontrolyRS SET DatumKontroly = '2022-01-01' WHERE ID = 2;")>
    Public Sub InspectionsFaultEndsTheProgram(change As String)
        ' Each case corrupts only the row with ID 2, so the other rows stay valid.
        AssertFault(change, String.Join("|", Passed, Failed, Ready))
    End Sub

    <Theory>
    <InlineData("DELETE FROM Ulovky;")>
    <InlineData("UPDATE Ulovky SET MO_Porizeni = 7106 WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Rok = 2020 WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Revir = 399999 WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Podrevir = -1 WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Kupon_Povolenky = '12345210001' WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Kupon_Povolenky = '1234x2100002' WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Kupon_Povolenky = '1234521000x2' WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Kupon_Povolenky = '123452200002' WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Ryba = 26 WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Ryba_KS = -1 WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Ryba_KG = -1 WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Ryba_KG = 0 WHERE ID = 2;")>
    <InlineData("UPDATE Ulovky SET Dochazky = -1 WHERE ID = 2;")>
    Public Sub CatchesFaultEndsTheProgram(change As String)
        AssertFault(change, String.Join("|", Passed, Passed, Failed))
    End Sub

End Class
