''' <summary>One test for each job of the program, through its window on a stand-in install.</summary>
Public Class JobTests
    ReadOnly dir As String = Install.Copy()

    Public Sub New()
        ' Deleting every simulator key first means keys left by an earlier test cannot change
        ' which install the form finds.
        Install.Clear()
        ' Most jobs assume this starting state: an install under the name 4.33 with Korea as the
        ' current theater.
        Install.Register("4.33", dir, "Korea")
    End Sub

    <Fact>
    Public Sub Start_ShowsFolderVersionAndTheater()
        Dim shown As List(Of String) = Nothing
        ' Open fills shown through its ByRef parameter, so an empty list means the start raised no
        ' message box.
        Using form = Install.Open(shown)
            Assert.Empty(shown)
            Assert.Matches("^Set HUD only view\. .* created by Lorvalia$", form.Text)
            Assert.Equal(dir, form.lblFalconLoc.Text)
            ' The second half of this test replaces the exe under Bin\x86 and expects a different
            ' version, so this label follows that file.
            Assert.Equal("4.33.1.312", form.lblVersion.Text)
            Assert.Equal("Korea", form.lblCurTheater.Text)
            ' Korea's art folder is fixed, whatever its .tdf names.
            Assert.Equal(dir & "\data\art\", form.artdir)
        End Using
        ' The theater files may be open for reading elsewhere, and an exe's private build empty.
        File.Copy(GetType(fclsMain).Assembly.Location, Path.Combine(dir, "Bin", "x86", "Falcon BMS.exe"), True)
        ' FileShare.Read lets the form open both theater files while these streams hold them open
        ' for reading.
        Using lst As New FileStream(Path.Combine(dir, "Data", "Terrdata", "theaterdefinition", "theater.lst"), FileMode.Open, FileAccess.Read, FileShare.Read),
              tdf As New FileStream(Path.Combine(dir, "data", "Terrdata", "theaterdefinition", "korea.tdf"), FileMode.Open, FileAccess.Read, FileShare.Read),
              form = Install.Open(shown)
            Assert.Empty(shown)
            ' After the exe is replaced, the label changes to the program's own version, so the
            ' version is not kept from the earlier start.
            Assert.Equal("1.3.0.0.0", form.lblVersion.Text)
            Assert.Equal(dir & "\data\art\", form.artdir)
        End Using
    End Sub

    <Fact>
    Public Sub Browse_ReadsTheChosenInstall()
        Dim other As String = Install.Copy()
        Using form = Install.Open()
            ' Answer types the path into the dialog's Launcher.exe box and presses Open, choosing
            ' the Launcher.exe of the second copy.
            Dim shown = Install.Answer(AddressOf form.btnBrowse.PerformClick, fileName:=other & "\Launcher.exe")
            Assert.Empty(shown)
            ' The location, version and art folder all come from the chosen copy, while the
            ' theater stays the registered Korea.
            Assert.Equal(other, form.lblFalconLoc.Text)
            Assert.Equal("4.33.1.312", form.lblVersion.Text)
            Assert.Equal("Korea", form.lblCurTheater.Text)
            Assert.Equal(other & "\data\art\", form.artdir)
        End Using
        ' An install not found at start, as it moved, is read in full once chosen.
        Install.Register("4.33", dir & "-moved", "Balkans")
        ' With the registered folder missing, the Balkans theater only takes effect once the
        ' chosen copy's theater lists are read.
        Using form = Install.Open()
            Install.Answer(AddressOf form.btnBrowse.PerformClick, fileName:=other & "\Launcher.exe")
            Assert.Equal(other & "\data\Add-On Balkans\art\", form.artdir)
        End Using
    End Sub

    <Fact>
    Public Sub PitchEntry_ShowsRadians()
        Using form = Install.Open()
            ' For example, 30 × π / 180 is 0.5236, which the label shows to two places.
            form.numHudView.Value = 30
            Assert.Equal("0.52 rad", form.lblPitchInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GoPitch_AddsTheBlockOrChangesTheLine()
        Dim f15 As String = Install.NoBlankLine(dir)
        Using form = Install.Open()
            ' The D suffix makes a Decimal literal, the type that Value takes, and the files get
            ' it as 12.5.
            form.numHudView.Value = 12.5D
            Assert.Equal({"All HUD pitch set."}, Install.Answer(AddressOf form.btnGoPitch.PerformClick))
        End Using
        ' In the default cockpit file, the comment line and the pitch line sit between two empty
        ' lines, ahead of the settings that follow.
        Assert.Equal({"// Stand-in cockpit settings of the default cockpit.", "cockpit_scale 1.0;", "", "//HUD only view, position", "hudview_pitch 12.5;", "", "eyepoint_z -0.5;"},
                     File.ReadAllLines(Install.Ckpt(dir, "")))
        ' Index 3 of f16's file must be the pitch line.
        Assert.Equal("hudview_pitch 12.5;", File.ReadAllLines(Install.Ckpt(dir, "f16"))(3))
        ' A file with no empty line gets an empty line and then the block at its end.
        Assert.Equal({"// first", "eyepoint_z -0.4;", "", "//HUD only view, position", "hudview_pitch 12.5;"}, File.ReadAllLines(f15))
        ' A cockpit folder without the file gets none.
        Assert.False(File.Exists(Install.Ckpt(dir, "a10")))
    End Sub

    <Fact>
    Public Sub GoFov_WritesTheFovBox()
        Dim f15 As String = Install.NoBlankLine(dir)
        Using form = Install.Open()
            ' Ninety degrees is written as the whole number 90.
            form.numFov.Value = 90
            Assert.Equal({"All HUD FOV set."}, Install.Answer(AddressOf form.btnGoFov.PerformClick))
        End Using
        Assert.Contains("hudview_fov 90;", File.ReadAllLines(Install.Ckpt(dir, "")))
        ' For f16, index 4 is expected to be the FOV line.
        Assert.Equal("hudview_fov 90;", File.ReadAllLines(Install.Ckpt(dir, "f16"))(4))
        Assert.Equal({"// first", "eyepoint_z -0.4;", "", "//HUD only view, FOV", "hudview_fov 90;"}, File.ReadAllLines(f15))
    End Sub

    <Fact>
    Public Sub GoTint_WritesTheChosenTint()
        Dim f15 As String = Install.NoBlankLine(dir)
        Using form = Install.Open()
            ' Index 2 is the third entry of the tint list, and it is expected to write the value
            ' 50000000.
            form.cboTint.SelectedIndex = 2
            Assert.Equal({"All HUD Tint set."}, Install.Answer(AddressOf form.btnGoTint.PerformClick))
        End Using
        Assert.Contains("hudview_tint_color 50000000;", File.ReadAllLines(Install.Ckpt(dir, "")))
        ' For f16, index 5 is expected to be the tint line.
        Assert.Equal("hudview_tint_color 50000000;", File.ReadAllLines(Install.Ckpt(dir, "f16"))(5))
        Assert.Equal({"// first", "eyepoint_z -0.4;", "", "//HUD only view, Tint color", "hudview_tint_color 50000000;"}, File.ReadAllLines(f15))
    End Sub

    ''' <summary>
    ''' f15's file is shorter than the one written before it, and gets only its own lines: the
    ''' three blocks, tint on top, in place of its blank line.
    ''' </summary>
    <Fact>
    Public Sub GoAll_SetsAllThree_EachFileGetsOnlyItsOwnLines()
        ' No values are set on the form, so the pitch, FOV and tint written are the form's
        ' starting values, 5.0, 60 and 0.
        Using form = Install.Open()
            Assert.Equal({"All HUD Pitch, FOV, and Tint set."}, Install.Answer(AddressOf form.btnGoAll.PerformClick))
        End Using
        ' ReadAllText compares the whole file, including its end, so any bytes left over from the
        ' longer file written earlier would fail this check.
        Assert.Equal(String.Join(vbCrLf, "// Stand-in cockpit settings without HUD-only view lines.", "",
                                 "//HUD only view, Tint color", "hudview_tint_color 0;", "",
                                 "//HUD only view, FOV", "hudview_fov 60;", "",
                                 "//HUD only view, position", "hudview_pitch 5.0;", "", "eyepoint_z -0.4;"),
                     File.ReadAllText(Install.Ckpt(dir, "f15")))
        ' From index 3 on, f16 must hold exactly these three lines, in this order.
        Assert.Equal({"hudview_pitch 5.0;", "hudview_fov 60;", "hudview_tint_color 0;"}, File.ReadAllLines(Install.Ckpt(dir, "f16")).Skip(3))
    End Sub
End Class
