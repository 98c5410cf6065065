''' <summary>The rules and error paths that the jobs rest on.</summary>
Public Class RuleTests
    ''' <summary>
    ''' Each test gets a fresh copy of the install, because some tests delete files from it.
    ''' </summary>
    ReadOnly dir As String = Install.Copy()

    Public Sub New()
        ' No key is registered here, because each test registers its own keys, and one test checks
        ' a start with none at all.
        Install.Clear()
    End Sub

    <Fact>
    Public Sub Start_TakesTheFirstRegistryNameInOrder()
        ' 4.32 is the last name tried.
        Install.Register("4.32", dir, "Korea")
        ' The form finds the install even though only the last name tried is registered.
        Using form = Install.Open()
            Assert.Equal(dir, form.lblFalconLoc.Text)
        End Using
        Install.Clear()
        Install.Register("4.36", "/elsewhere")
        ' Both names exist, and the form is expected to show the folder registered under the (Dev)
        ' name.
        Install.Register("4.36 (Dev)", dir)
        Using form = Install.Open()
            Assert.Equal(dir, form.lblFalconLoc.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Start_ReportsHarmlessMistakes()
        Dim shown As List(Of String) = Nothing
        Using form = Install.Open(shown)
            ' The messages are expected in this order, and the location stays empty.
            Assert.Equal({"No BMS installtion found!", "Current selected theater in BMS not found!"}, shown)
            Assert.Equal("", form.lblFalconLoc.Text)
        End Using
        Dim list As String = dir & "\Data\Terrdata\theaterdefinition\theater.lst"
        File.Delete(list)
        Install.Register("4.33", dir)
        Using form = Install.Open(shown)
            ' The missing list is reported with its full path.
            Assert.Equal({"Current selected theater in BMS not found!", "Couldn't find file: " & list}, shown)
            Assert.Equal("", form.lblCurTheater.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Start_TakesAnAddOnsArtdirAndSkipsMissingTdfs()
        ' The added line names a .tdf file that does not exist, and the form must skip it without
        ' any message.
        File.AppendAllText(Path.Combine(dir, "Data", "Terrdata", "theaterdefinition", "theater.lst"), "Terrdata\theaterdefinition\missing.tdf" & vbLf)
        Install.Register("4.33", dir, "Balkans")
        Dim shown As List(Of String) = Nothing
        Using form = Install.Open(shown)
            Assert.Empty(shown)
            Assert.Equal({"Korea", "Balkans"}, form.arrTheaters.Select(Function(t) t.Name))
            Assert.Equal(dir & "\data\Add-On Balkans\art\", form.artdir)
        End Using
    End Sub

    <Fact>
    Public Sub GoPitch_FallsBackToTheDefaultArtOnlyWhenAllowed()
        Install.Register("4.33", dir, "Balkans")
        ' Deleting this file leaves the Balkans art folder without a cockpit file.
        File.Delete(Path.Combine(dir, "data", "Add-On Balkans", "art", "ckptart", "3dckpit.dat"))
        Dim files = Directory.GetFiles(dir, "*.dat", SearchOption.AllDirectories)
        ' These are the contents of every .dat file, kept so the test can show that answering No
        ' writes nothing.
        Dim before = files.Select(AddressOf File.ReadAllText).ToArray()
        Dim question As String = "File not found in dir." & vbNewLine & "Reverting back to  default dir."
        Using form = Install.Open()
            ' The question's exact text, double space included, must match.
            Assert.Equal({question}, Install.Answer(AddressOf form.btnGoPitch.PerformClick, "No"))
            Assert.Equal(before, files.Select(AddressOf File.ReadAllText))
            Assert.Equal({question, "All HUD pitch set."}, Install.Answer(AddressOf form.btnGoPitch.PerformClick, "Yes"))
            Assert.Contains("hudview_pitch 5.0;", File.ReadAllLines(Install.Ckpt(dir, "")))
            ' With the default folder missing too, nothing is set.
            Directory.Delete(Path.GetDirectoryName(Install.Ckpt(dir, "")), True)
            ' The form asks once for each of the three settings, and shows no success message when
            ' the default folder is missing too.
            Assert.Equal({question, question, question}, Install.Answer(AddressOf form.btnGoAll.PerformClick, "Yes"))
        End Using
    End Sub
End Class
