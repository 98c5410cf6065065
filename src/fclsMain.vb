' Finds an install folder through the registry or a file dialog, builds the active theater's
' folders from its theater list, and writes HUD-only-view pitch, FOV and tint lines into every
' 3dckpit.dat under that theater's ckptart folder. Startup and the browse button run one chain in
' a fixed order. The chain finds the install folder, then reads the version, which fills the
' registry key name, then the current theater, then the theater folders. Each step reads fields
' the step before it set. The three Go functions share one pattern: handle the top file, then
' repeat for every subfolder, using the shared scratch arrays ReadLines, WriteLines and SubDirs.
' The values written come from numHudView, numFov and TintColor at the moment of writing.
Imports System.IO
Imports System.Threading
Public Class fclsMain
    Dim blnVersion As Boolean
    ''' <summary>
    ''' True once Launcher.exe or F4-BMS.exe was found in the install folder, or once any existing
    ''' file was picked in the browse dialog; ReadTdf does nothing while it is False.
    ''' </summary>
    Dim blnFalconFound As Boolean
    Dim strLastFalconDir As String
    ''' <summary>
    ''' Install folder with no trailing backslash; every path below is built by appending "\..." to
    ''' it. FalconLoc fills it from the registry and SelFalconLoc from the chosen file.
    ''' </summary>
    Dim strFalconDir As String
    Dim ProgramPath As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' Ver, MajorPart, MinorPart and Build come from the executable's version resource in
    ''' FalconVer; MajorPart and MinorPart are joined into FoundKeyName.
    ''' </summary>
    Dim Ver As String
    Dim MajorPart As String
    Dim MinorPart As String
    Dim Build As Integer
    ''' <summary>
    ''' Theater name read from the registry; SetThrDirs looks for it, lower-cased, inside each
    ''' theater's lower-cased name.
    ''' </summary>
    Dim CurTheater As String
    ''' <summary>
    ''' Registry subkey name such as "4.33". FalconCurTheater overwrites it with fallback versions
    ''' while searching, and the last value it set outlives the call.
    ''' </summary>
    Dim FoundKeyName As String
    ''' <summary>
    ''' Lines of theater.lst. ReadTdf resizes it, leaving one unfilled slot after the last line
    ''' read.
    ''' </summary>
    Public arrTdf(100) As String
    ''' <summary>
    ''' One entry per theater definition file that exists, in theater.lst order; ReadTdf empties and
    ''' rebuilds it on each call.
    ''' </summary>
    Public arrTheaters(0) As Theaters
    Public campaigndir As String
    Public terraindir As String
    ''' <summary>
    ''' Set from the matched theater by SetThrDirs; the Go functions append "ckptart\" to it, so it
    ''' is expected to end in a backslash, as every path ReadTdf builds does.
    ''' </summary>
    Public artdir As String
    Public moviedir As String
    ''' <summary>
    ''' Object folder under the application's own directory, kept until SetThrDirs matches a
    ''' theater.
    ''' </summary>
    Public objectdir As String = ProgramPath & "\BMS\"
    Public sounddir As String
    ''' <summary>
    ''' Scratch arrays shared by the Go, Add and Change routines. Each routine resizes or reassigns
    ''' them before use, so no call reads what an earlier call left.
    ''' </summary>
    Dim SubDirs(-1) As String
    Dim ReadLines(-1) As String
    Dim WriteLines(-1) As String
    ''' <summary>
    ''' Value written as hudview_tint_color; cboTint_SelectedIndexChanged keeps it in step with the
    ''' combo box.
    ''' </summary>
    Dim TintColor As Integer
#Region " Cosmetic Crap"
    Private Sub fclsMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With an en-US culture and a "." separator, Format and string concatenation write the
        ' pitch and FOV values as "5.0" and not "5,0", whatever the system locale.
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        Call SetVersion()
        ' Assigning these controls runs their change handlers when the value differs, which fills
        ' the radian label and TintColor before the form shows.
        Me.numHudView.Value = 5
        Me.cboTint.SelectedIndex = 0
        blnVersion = True
        ' Order matters here. FalconLoc sets strFalconDir, and FalconVer derives FoundKeyName from
        ' the executable in that folder. FalconCurTheater uses FoundKeyName to read CurTheater,
        ' and SetThrDirs needs both the folder and the theater.
        Call FalconLoc()
        Call FalconVer()
        Call FalconCurTheater()
        Call SetThrDirs()
    End Sub
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' SelFalconLoc already runs FalconVer and FalconCurTheater itself, so each runs twice per
        ' browse.
        Call SelFalconLoc()
        Call FalconVer()
        Call FalconCurTheater()
        ' ReadTdf gates on blnFalconFound, which a chosen file that exists sets.
        Call SetThrDirs()
    End Sub
    Private Sub btnGoPitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoPitch.Click
        Dim blnSet As Boolean
        Me.Cursor = Cursors.WaitCursor
        ' GoPitch returns False when the user declines the fallback folder or that folder does not
        ' exist, and then no message is shown.
        blnSet = GoPitch()
        Me.Cursor = Cursors.Arrow
        If blnSet Then MessageBox.Show("All HUD pitch set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub btnGoFov_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoFov.Click
        Dim blnSet As Boolean
        Me.Cursor = Cursors.WaitCursor
        blnSet = GoFov()
        Me.Cursor = Cursors.Arrow
        If blnSet Then MessageBox.Show("All HUD FOV set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub btnGoTint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoTint.Click
        Dim blnSet As Boolean
        Me.Cursor = Cursors.WaitCursor
        blnSet = GoTint()
        Me.Cursor = Cursors.Arrow
        If blnSet Then MessageBox.Show("All HUD Tint set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub btnGoAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoAll.Click
        Dim blnSetPitch, blnSetFov, blnSetTint As Boolean
        Me.Cursor = Cursors.WaitCursor
        ' All three run even when an earlier one returns False, so the fallback question can
        ' appear up to three times. The branches below report whichever succeeded, and nothing is
        ' reported when all three return False.
        blnSetPitch = GoPitch()
        blnSetFov = GoFov()
        blnSetTint = GoTint()
        Me.Cursor = Cursors.Arrow
        If blnSetPitch And blnSetFov And blnSetTint Then
            MessageBox.Show("All HUD Pitch, FOV, and Tint set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf blnSetPitch And blnSetFov Then
            MessageBox.Show("Only HUD Pitch and FOV set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf blnSetPitch And blnSetTint Then
            MessageBox.Show("Only HUD Pitch and Tint set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf blnSetFov And blnSetTint Then
            MessageBox.Show("Only HUD FOV and Tint set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf blnSetPitch Then
            MessageBox.Show("Only HUD Pitch set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf blnSetFov Then
            MessageBox.Show("Only HUD FOV set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf blnSetTint Then
            MessageBox.Show("Only HUD Tint set.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub cboTint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTint.SelectedIndexChanged
        ' Index 0 maps to 0, index 2 to its own value, and index 1 and any index above 2 to the
        ' same value. The result is written to the file as a decimal integer.
        If Me.cboTint.SelectedIndex = 0 Then
            TintColor = 0
        ElseIf Me.cboTint.SelectedIndex = 1 Then
            TintColor = 536870912
        ElseIf Me.cboTint.SelectedIndex = 2 Then
            TintColor = 50000000
        Else
            TintColor = 536870912
        End If
    End Sub
    Private Sub numHudView_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numHudView.ValueChanged
        ' The control holds degrees, and PitchToRadian multiplies by DTR: 5 gives 5 × 0.01745329 =
        ' 0.0873, shown as "0.09 rad".
        Dim fltRad As Single = PitchToRadian(Me.numHudView.Value)
        Me.lblPitchInfo.Text = Format(fltRad, "#0.00") & " rad"
    End Sub
    Private Sub SetVersion()
        ' The window title carries the application's product version.
        Dim UpdaterVersion As String = Application.ProductVersion
        Dim strName As String
        strName = "Set HUD only view. " & UpdaterVersion & " created by Lorvalia"
        Me.Text = strName
    End Sub
#End Region
#Region "Falcon location und Theaterdirs"
    ''' <summary>
    ''' Reads the baseDir value from the local-machine registry, trying a series of version subkeys,
    ''' then accepts the folder only if Launcher.exe or F4-BMS.exe is inside it.
    ''' </summary>
    Sub FalconLoc()
        'Registry-Zugriff
        Dim CancelCount As Integer = 0
        ' CheckVer and VerCount are joined as text, so "4.3" & 6 gives "4.36"; with the en-US
        ' culture set on load, VerCount prints without decimals.
        Dim CheckVer = "4.3"
        Dim VerCount As Double = 7
        Dim VerEntry As String
        Dim Key As String = "baseDir"
        Dim BenchmarkName As String = "Benchmark Sims"
        Dim Falcon As String = "Falcon BMS "
        Dim strFalconDir As String = ""
        VerEntry = "4.33 RC6 (Internal)"
        ' Only an exception moves on to the next subkey; a lookup that returns normally ends the
        ' loop with whatever it returned.
        Do
            Try
                Using RegHelper As New clsRegistryHelper
                    strFalconDir = RegHelper.GetValue(clsRegistryHelper.RegistryHive.LocalMachine, BenchmarkName, Falcon, VerEntry, Key)
                    Exit Do
                End Using
            Catch
                ' After the first key fails, failure 1 tries "4.37". Each group of three then
                ' tries one version in its (Internal), (Dev) and plain forms: failures 2, 3 and 4
                ' give "4.36 (Internal)", "4.36 (Dev)" and "4.36", and failures 14 to 16 cover
                ' 4.32. The seventeenth failure shows the message and ends the search.
                If CancelCount < 16 Then
                    CancelCount += 1
                    If CancelCount = 2 Or CancelCount = 5 Or CancelCount = 8 Or CancelCount = 11 Or CancelCount = 14 Then
                        VerCount -= 1
                        VerEntry = CheckVer & VerCount & " (Internal)"
                    ElseIf CancelCount = 3 Or CancelCount = 6 Or CancelCount = 9 Or CancelCount = 12 Or CancelCount = 15 Then
                        VerEntry = CheckVer & VerCount & " (Dev)"
                    Else
                        VerEntry = CheckVer & VerCount
                    End If
                Else
                    MessageBox.Show("No BMS installtion found!")
                    Exit Do
                End If
            End Try
        Loop
        ' Copies the local result into the field it shadows; when every lookup failed, the field
        ' gets the empty initial value.
        Me.strFalconDir = strFalconDir
        ' Launcher.exe is checked first and F4-BMS.exe second; either one marks the install as
        ' found.
        Dim strExe As String = Me.strFalconDir & "\Launcher.exe"
        If File.Exists(strExe) Then
            blnFalconFound = True
        Else
            strExe = Me.strFalconDir & "\F4-BMS.exe"
            If File.Exists(strExe) Then
                blnFalconFound = True
            Else
                blnFalconFound = False
            End If
        End If

        Me.lblFalconLoc.Text = Me.strFalconDir
        ' Refreshes the version label for the new folder; fclsMain_Load calls FalconVer again
        ' right after this.
        Call FalconVer()
    End Sub
    ''' <summary>
    ''' Lets the user pick an executable and takes its folder as the install folder. The filter
    ''' allows any .exe, and any chosen file that exists sets blnFalconFound, whatever its name.
    ''' </summary>
    Private Sub SelFalconLoc()
        Dim OFD As New OpenFileDialog()
        Dim strFile As String
        Dim intLast As Integer
        With OFD
            .Title = "Point to Launcher.exe"
            .DefaultExt = ".exe"
            .Filter = "*.exe" & "|" & "*.exe"
            .Multiselect = False
            .ValidateNames = True
        End With
        ' The dialog opens in the current install folder when Launcher.exe is already there.
        If File.Exists(strFalconDir & "\Launcher.exe") Then
            OFD.InitialDirectory = strFalconDir
            OFD.FileName = "Launcher.exe"
        Else
            OFD.InitialDirectory = "C:\"
            OFD.FileName = "Launcher.exe"
            OFD.InitialDirectory = Me.Focused
        End If
        If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            strFile = OFD.FileName
            If File.Exists(strFile) Then
                blnFalconFound = True
                ' LastIndexOf is zero-based and Mid is one-based, so taking intLast characters
                ' drops the last backslash and the file name. For "D:\Game\Launcher.exe", intLast
                ' is 7 and the folder becomes "D:\Game".
                intLast = strFile.LastIndexOf("\")
                Try
                    strFalconDir = Mid(strFile, 1, intLast)
                Catch
                    strFalconDir = ""
                End Try
                Me.lblFalconLoc.Text = strFalconDir
            Else
                ' A chosen path that does not exist clears the label but keeps the previous
                ' strFalconDir.
                Me.lblFalconLoc.Text = ""
            End If
        End If
        ' These run even after a cancelled dialog, so the version and theater are read again for
        ' the unchanged folder.
        Call FalconVer()
        Call FalconCurTheater()
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Reads the product version of the executable under Bin\x86. When that file is missing, Ver
    ''' and MinorPart get fixed defaults, while Build, MajorPart and FoundKeyName keep their
    ''' previous values. Major 4 and minor 33 give FoundKeyName "4.33". Val turns PrivateBuild into
    ''' a number and gives 0 when that text does not start with digits, so the label then ends in
    ''' ".0".
    ''' </summary>
    Private Sub FalconVer()
        Dim strDir As String = strFalconDir & "\Bin\x86\Falcon BMS.exe"
        Ver = "4.32.x"
        MinorPart = "4.32"
        If File.Exists(strDir) Then
            Dim FVI As FileVersionInfo = FileVersionInfo.GetVersionInfo(strDir)
            Ver = FVI.ProductVersion
            MajorPart = FVI.ProductMajorPart
            MinorPart = FVI.ProductMinorPart
            Build = Val(FVI.PrivateBuild)
            FoundKeyName = MajorPart & "." & MinorPart
        End If
        Me.lblVersion.Text = Ver & "." & Build
    End Sub
    ''' <summary>
    ''' Reads curTheater from the local-machine registry, starting with the FoundKeyName subkey and
    ''' moving through fallbacks. It stops at a non-empty value or after 16 lookups. Exceptions are
    ''' swallowed, so a failed lookup counts as empty.
    ''' </summary>
    Private Sub FalconCurTheater()
        Dim RegCount As Integer = 0
        CurTheater = ""
        Dim Key As String = "curTheater"
        Dim SubKey As String = "Benchmark Sims"
        Dim MainKey As String = "Falcon BMS "
        Dim UpKey As String = FoundKeyName
        Do Until CurTheater <> "" Or RegCount > 15
            Try
                Using RegHelper As New clsRegistryHelper
                    CurTheater = RegHelper.GetValue(clsRegistryHelper.RegistryHive.LocalMachine, SubKey, MainKey, UpKey, Key)
                End Using
            Catch
            End Try
            ' Worked order with FoundKeyName "4.34": lookup 2 tries "4.34 (Dev)", 3 "4.34 RC6
            ' (Internal)", 4 "4.34 (Internal)", 5 "4.33", 6 "4.33 RC6 (Internal)", 7 "4.33
            ' (Internal)" and 8 "4.32". Lookups 9 to 16 all try "4.32 (Dev)".
            If CurTheater = "" Then
                RegCount += 1
                If RegCount = 2 Or RegCount = 5 Then
                    UpKey = FoundKeyName & " RC6 (Internal)"
                ElseIf RegCount = 3 Or RegCount = 6 Then
                    UpKey = FoundKeyName & " (Internal)"
                ElseIf RegCount = 4 Then
                    ' This writes the FoundKeyName field itself, so after a search that gets this
                    ' far, later calls start from "4.33" or "4.32" until FalconVer sets it again.
                    FoundKeyName = "4.33"
                    UpKey = FoundKeyName
                ElseIf RegCount = 7 Then
                    FoundKeyName = "4.32"
                    UpKey = FoundKeyName
                Else
                    UpKey = FoundKeyName & " (Dev)"
                End If
            End If
        Loop
        If CurTheater = "" Then MessageBox.Show("Current selected theater in BMS not found!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Me.lblCurTheater.Text = CurTheater
    End Sub
    ''' <summary>
    ''' Loads the theater list, then takes the folders of the first theater whose name contains
    ''' CurTheater. When no theater matches, the four fields keep their previous values.
    ''' </summary>
    Private Sub SetThrDirs()
        Call ReadTdf(strFalconDir & "\Data\Terrdata\theaterdefinition\theater.lst")
        For i = 0 To UBound(arrTheaters)
            ' Both sides are lower-cased first, so the binary compare acts as a case-insensitive
            ' substring test: a CurTheater of "korea" matches a Name of "Korea KTO".
            If InStr(LCase(arrTheaters(i).Name), LCase(CurTheater), CompareMethod.Binary) > 0 Then
                objectdir = arrTheaters(i).objectdir
                campaigndir = arrTheaters(i).campaigndir
                artdir = arrTheaters(i).artdir
                terraindir = arrTheaters(i).terraindir
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Folders of one theater. ReadTdf fills Name and default paths, then lets the definition file
    ''' override Name, campaigndir, objectdir, terraindir and artdir.
    ''' </summary>
    Structure Theaters
        Dim Name As String
        Dim desc As String
        Dim campaigndir As String
        Dim terraindir As String
        Dim artdir As String
        Dim moviedir As String
        Dim uisoundsdir As String
        Dim objectdir As String
        Dim Thrddatadir As String
        Dim misctexdir As String
        Dim bitmap As String
        Dim sounddir As String
        Dim tacrefdir As String
        Dim splashdir As String
        Dim cockpitdir As String
        Dim simdatadir As String
        Dim subtitlesdir As String
    End Structure

    ''' <summary>
    ''' Works in two passes. First the list file's lines go into arrTdf. Then each line that names
    ''' an existing file under &lt;install&gt;\data\ becomes one arrTheaters entry, filled with
    ''' defaults and then overridden by that file's "key value" lines. i indexes the entry being
    ''' filled and equals arrTheaters.Length - 1.
    ''' </summary>
    Sub ReadTdf(ByVal TDF As String)
        Dim i As Integer
        Dim j As Integer = 0
        Dim NextLine As String
        Dim res As Integer
        Dim name As String
        Dim key As String
        Dim tmpDir As String
        If Not blnFalconFound Then Exit Sub
        If File.Exists(TDF) Then
            ' Opened for reading only, so a theater.lst the user cannot write is still read.
            Dim fs As New FileStream(TDF, FileMode.Open, FileAccess.Read)
            Dim sr As New StreamReader(fs)
            ' Starts with one slot and grows after every line, so a two-line list leaves arrTdf
            ' with three entries, the last one unfilled.
            Array.Resize(arrTdf, 1)
            Try
                Do Until sr.EndOfStream
                    arrTdf(j) = sr.ReadLine()
                    j += 1
                    Array.Resize(arrTdf, arrTdf.Length + 1)
                Loop
            Catch ex As Exception
                MessageBox.Show("An error has occurred with reading the TDF file! Error: " & ex.Message, "Open System", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Closing the FileStream also ends reading after an error caught above.
            fs.Flush()
            fs.Close()
        Else
            ' With no list file, arrTdf is left as it is, and the second pass below still rebuilds
            ' arrTheaters from its current contents.
            MessageBox.Show("Couldn't find file: " & TDF)
        End If
        'reading done
        i = -1
        name = ""
        ' Emptied first so a repeated call does not add to the theaters of an earlier call.
        Array.Resize(arrTheaters, 0)

        For j = 0 To arrTdf.Length - 1
            ' Entries are relative to the data folder: "terrdata\theaterdefinition\x.tdf" gives
            ' <install>\data\terrdata\theaterdefinition\x.tdf. An entry that names no existing
            ' file, such as a blank line, adds no theater.
            tmpDir = strFalconDir & "\data\" & arrTdf(j)
            If File.Exists(tmpDir) Then

                'set defaults
                Array.Resize(arrTheaters, arrTheaters.Length + 1)
                ' Defaults come first, so a definition file that leaves out a key still has a
                ' usable path for it.
                arrTheaters(arrTheaters.Length - 1).Name = "Korea"
                arrTheaters(arrTheaters.Length - 1).campaigndir = strFalconDir & "\data\Campaign\Save\"
                arrTheaters(arrTheaters.Length - 1).terraindir = strFalconDir & "\data\terrdata\korea\"
                arrTheaters(arrTheaters.Length - 1).artdir = strFalconDir & "\data\Art\"
                arrTheaters(arrTheaters.Length - 1).moviedir = strFalconDir & "\data\moviedir\"
                arrTheaters(arrTheaters.Length - 1).uisoundsdir = strFalconDir & "\data\Music\"
                arrTheaters(arrTheaters.Length - 1).objectdir = strFalconDir & "\data\terrdata\objects\"
                arrTheaters(arrTheaters.Length - 1).misctexdir = strFalconDir & "\data\terrdata\misctex\"
                arrTheaters(arrTheaters.Length - 1).bitmap = strFalconDir & "\data\"
                arrTheaters(arrTheaters.Length - 1).sounddir = strFalconDir & "\data\Sounds\"
                arrTheaters(arrTheaters.Length - 1).Thrddatadir = strFalconDir & "\data\terrdata\objects\"
                arrTheaters(arrTheaters.Length - 1).tacrefdir = strFalconDir & "\data\Art\"
                arrTheaters(arrTheaters.Length - 1).splashdir = strFalconDir & "\data\Art\splash\"
                arrTheaters(arrTheaters.Length - 1).cockpitdir = strFalconDir & "\data\Art\ckptart\"
                arrTheaters(arrTheaters.Length - 1).simdatadir = strFalconDir & "\data\Sim\"

                i = i + 1
                Dim fs As New FileStream(tmpDir, FileMode.Open, FileAccess.Read)
                Dim sr As New StreamReader(fs)
                Try
                    Do Until sr.EndOfStream
                        NextLine = sr.ReadLine()
                        ' A line of one character or less counts as empty. Otherwise key is the
                        ' text before the first space and name is the text after it: for
                        ' "campaigndir campaign/save", FirstSpace is 12, key is "campaigndir" and
                        ' name is "campaign/save".
                        If NextLine.Length > 1 Then
                            'a line with content
                            key = FirstWord(NextLine)
                            res = FirstSpace(NextLine)
                            If res <> -1 Then
                                name = Mid(NextLine, res + 1, NextLine.Length)
                            Else
                                name = ""
                            End If
                        Else
                            'empty line
                            key = ""
                        End If
                        'get theater name so we can give settings like dirs
                        If key = "name" Then
                            arrTheaters(i).Name = name
                        End If
                        'get campaigndir setting
                        If key = "campaigndir" Then
                            ' Slashes become backslashes and a trailing backslash is added, so
                            ' "campaign/save" becomes <install>\data\campaign\save\; objectdir and
                            ' terraindir below are built the same way.
                            name = Replace(name, "/", "\")
                            If Mid(name, name.Length, 1) <> "\" Then name = name & "\"
                            arrTheaters(i).campaigndir = strFalconDir & "\data\" & name
                        End If
                        'get objectdir setting
                        If key = "objectdir" Then
                            name = Replace(name, "/", "\")
                            If Mid(name, name.Length, 1) <> "\" Then name = name & "\"
                            arrTheaters(i).objectdir = strFalconDir & "\data\" & name
                        End If
                        'get terraindir setting
                        If key = "terraindir" Then
                            name = Replace(name, "/", "\")
                            If Mid(name, name.Length, 1) <> "\" Then name = name & "\"
                            arrTheaters(i).terraindir = strFalconDir & "\data\" & name
                        End If
                        'get artdir setting
                        If key = "artdir" Then
                            name = Replace(name, "/", "\")
                            If Mid(name, name.Length, 1) <> "\" Then name = name & "\"
                            ' A theater still named Korea keeps the shared art folder. Any other
                            ' theater uses the raw text after the first space, without the slash
                            ' conversion, plus a backslash. Name is taken as lines arrive, so a
                            ' name line must come before the artdir line for the theater's own
                            ' name to count here.
                            If arrTheaters(i).Name = "Korea" Then
                                name = strFalconDir & "\data\art\"
                            Else
                                name = strFalconDir & "\data\" & Mid(NextLine, res + 1, NextLine.Length) & "\"
                            End If
                            arrTheaters(i).artdir = name
                            ' campmap.idx under resource marks the folder as an art folder
                            ' already. Otherwise, a path longer than four characters that does not
                            ' end in "art\" gets "art\" added: <install>\data\addon\ becomes
                            ' <install>\data\addon\art\.
                            Dim chkFile = arrTheaters(i).artdir & "resource\campmap.idx"
                            'check if -art- exists in dir
                            Dim chkStr As String = ""
                            If arrTheaters(i).artdir.Length > 4 Then
                                ' chkStr holds the last four characters of the path, the part
                                ' compared with "art\" below.
                                chkStr = Mid(arrTheaters(i).artdir, arrTheaters(i).artdir.Length - 3, 4)
                            ElseIf arrTheaters(i).artdir.Length <= 4 Then
                                chkStr = Mid(arrTheaters(i).artdir, arrTheaters(i).artdir.Length - 3, 3)
                            End If
                            If Not File.Exists(chkFile) Then
                                If arrTheaters(i).artdir.Length > 4 Then
                                    If chkStr <> "art\" Then
                                        arrTheaters(i).artdir += "art\"
                                    End If
                                End If
                            End If
                        End If
                    Loop
                Catch ex As Exception
                    ' A read error ends only this file. The entry keeps what was parsed so far,
                    ' and the loop goes on to the next list line.
                    MessageBox.Show("An error has occurred with reading the TDF file! Error: " & ex.Message, "Open System", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                fs.Flush()
                fs.Close()

            End If
        Next
    End Sub
    ''' <summary>
    ''' Text up to and including the first space, then trimmed. With no space, FirstSpace returns
    ''' Length + 1, so the result is the whole line trimmed.
    ''' </summary>
    Private Function FirstWord(ByVal Line As String) As String
        Dim first As Integer = 1
        first = FirstSpace(Line)
        FirstWord = Mid(Line, 1, first)
        FirstWord = Trim(FirstWord)
    End Function
    ''' <summary>
    ''' Starts at the first space itself, so trimming removes it: "key value" gives "value".
    ''' </summary>
    Public Function CutFirstWord(ByVal Line As String) As String
        Dim first As Integer = 1
        first = FirstSpace(Line)
        CutFirstWord = Mid(Line, first, Line.Length)
        CutFirstWord = Trim(CutFirstWord)
    End Function
    ''' <summary>
    ''' One-based position of the first space. When there is none, the loop variable finishes at
    ''' Line.Length + 1, so "abc" gives 4 and an empty string gives 1.
    ''' </summary>
    Public Function FirstSpace(ByVal Line As String) As Integer
        Dim i As Integer
        Dim chr As Char
        For i = 1 To Line.Length
            chr = Mid(Line, i, 1)
            If chr = " " Then Exit For
        Next
        FirstSpace = i
    End Function

    ''' <summary>
    ''' Recursively collects the full paths of all folders below directory, not including directory
    ''' itself. Each folder is followed by all of its descendants before its next sibling, and a
    ''' folder with no subfolders gives an empty array.
    ''' </summary>
    Private Function getAllFolders(ByVal directory As String) As String()
        Dim dirInfo As New DirectoryInfo(directory)
        Dim returnString(-1) As String

        For Each dirTemp As DirectoryInfo In dirInfo.GetDirectories

            Array.Resize(returnString, returnString.Length + 1)
            returnString(returnString.Length - 1) = dirTemp.FullName

            For Each subdir As String In getAllFolders(dirTemp.FullName)
                Array.Resize(returnString, returnString.Length + 1)
                returnString(returnString.Length - 1) = subdir
            Next

        Next

        Return returnString

    End Function


    ''' <summary>
    ''' Writes the pitch setting into 3dckpit.dat in the theater's ckptart folder and in every
    ''' folder below it.
    ''' </summary>
    Private Function GoPitch() As Boolean
        Dim ckptDir As String = artdir & "ckptart\"
        Dim ckptFile As String = ckptDir & "3dckpit.dat"
        Dim result As Integer

        'check if 3dckpit.dat exists in selected dir
        If Not File.Exists(ckptFile) Then
            ' Yes switches to <falcon>\data\art\ckptart\, and returns False when that folder is
            ' missing too. No makes the routine return False.
            Dim rslt = MessageBox.Show("File not found in dir." & vbNewLine & "Reverting back to  default dir.", "Caution", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If rslt = DialogResult.No Then
                Return False
            Else
                ckptDir = strFalconDir & "\data\art\ckptart\"
                ckptFile = ckptDir & "3dckpit.dat"
                If Not Directory.Exists(ckptDir) Then Return False
            End If
        End If

        'check if pitch line exists
        result = PitchLineFound(ckptFile)

        ' A result of -2 means the file is missing and leaves it alone, so a top folder without
        ' 3dckpit.dat gets no new file. A result of -1 adds a block, and a line index replaces
        ' that line.
        If result = -1 Then
            'modify the file or create it
            AddPitchLine(ckptFile)
        ElseIf result <> -2 AndAlso result >= 0 Then
            'change the line only
            ChangePitchLine(ckptFile, result)
        End If

        'set the second dir and subdirs
        SubDirs = getAllFolders(ckptDir)

        ' Subfolders are handled even when the top file was missing. Any subfolder without
        ' 3dckpit.dat is skipped by the same -2 rule.
        For i = 0 To SubDirs.Length - 1

            'set ckptFile
            ckptFile = SubDirs(i) & "\3dckpit.dat"

            'set result
            result = PitchLineFound(ckptFile)
            If result = -1 Then
                'modify the file or create it
                AddPitchLine(ckptFile)
            ElseIf result >= 0 Then
                'change the line only
                ChangePitchLine(ckptFile, result)
            End If

        Next

        ' True only means the user did not decline a fallback folder that exists. Write errors are
        ' shown in their own box and do not change the result.
        Return True

    End Function

    ''' <summary>
    ''' Returns the zero-based index of the first line that contains "hudview_pitch" in any letter
    ''' case, -1 when no line does, and -2 when the file is missing. A comment line containing that
    ''' text also matches. The header line AddPitchLine writes does not contain it, so the next
    ''' search finds the value line.
    ''' </summary>
    Private Function PitchLineFound(ByVal fName As String) As Integer
        Dim NextLine As String
        Dim ret As Integer = -1
        Dim loop1 As Integer = 0

        If File.Exists(fName) Then
            'check if hudview_pitch exists in file
            Dim objReader As New System.IO.StreamReader(fName)
            Do While objReader.EndOfStream = False
                NextLine = objReader.ReadLine()
                NextLine = LCase(NextLine)
                If InStr(NextLine, "hudview_pitch") > 0 Then
                    ret = loop1
                    objReader.Close()
                    objReader.Dispose()
                    Exit Do
                End If
                loop1 += 1
            Loop
            objReader.Close()
            objReader.Dispose()
        Else
            ret = -2
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Replaces the first empty line with a four-line block: an empty line, a comment, the
    ''' hudview_pitch line and another empty line. With pitch 5, lines a, b, (empty), c become a, b,
    ''' (empty), comment, "hudview_pitch 5.0;", (empty), c.
    ''' </summary>
    Private Sub AddPitchLine(ByVal fName As String)
        Array.Resize(ReadLines, 0)
        Dim loop1, blankLineStart As Integer
        Dim writeFile As StreamWriter
        Dim addLine, strNew As String

        If File.Exists(fName) Then
            'Read lines from file
            Dim objReader As New System.IO.StreamReader(fName)
            Do While objReader.EndOfStream = False
                Array.Resize(ReadLines, ReadLines.Length + 1)
                ReadLines(ReadLines.Length - 1) = objReader.ReadLine()
            Loop

            objReader.Close()
            objReader.Dispose()
        End If

        ' A file with no empty line gets one at its end (Nothing counts as empty), so the block
        ' goes after its last line and no line is lost.
        If Array.IndexOf(ReadLines, "") < 0 Then Array.Resize(ReadLines, ReadLines.Length + 1)

        'set additional lines
        Array.Resize(WriteLines, ReadLines.Length + 3)

        'find first blank entry  
        For loop1 = 0 To ReadLines.Length - 1
            ' WriteLines is three longer because the one empty line found here is replaced by
            ' four. The padding step above means this loop finds one.
            If ReadLines(loop1) = "" Then
                blankLineStart = loop1
                Exit For
            End If
        Next

        'Copy lines until first blank
        Array.Copy(ReadLines, 0, WriteLines, 0, blankLineStart)

        'Copy the rest
        Array.Copy(ReadLines, blankLineStart + 1, WriteLines, blankLineStart + 4, WriteLines.Length - blankLineStart - 4)
        'Set our new line(s)

        strNew = Format(Me.numHudView.Value, "#0.0")
        ' The two copies and these four assignments fill every slot of WriteLines, so nothing left
        ' from an earlier, longer call reaches the file. "#0.0" keeps one decimal, so 5 becomes
        ' "5.0".
        WriteLines(blankLineStart) = ""
        WriteLines(blankLineStart + 1) = "//HUD only view, position"
        WriteLines(blankLineStart + 2) = "hudview_pitch " + strNew + ";"
        WriteLines(blankLineStart + 3) = ""

        ' Lines are joined with vbNewLine and nothing follows the last one; CreateText then
        ' replaces the whole file.
        addLine = WriteLines(0)
        For loop1 = 1 To WriteLines.Length - 1
            addLine = addLine & vbNewLine & WriteLines(loop1)
        Next

        'Save
        Try
            writeFile = IO.File.CreateText(fName)
            writeFile.Write(addLine)
            writeFile.Flush()
            writeFile.Dispose()

        Catch ex As Exception

            MsgBox("File could not be created or written to." & vbNewLine & _
                   "Please verify that the fName is correct, and that you have write permissions for the desired directory." & vbNewLine & _
                   "" & vbNewLine & _
                   "Exception: " & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the file with line Nr replaced by the new hudview_pitch line, so anything else on
    ''' that line, such as indentation or a trailing comment, is dropped. Nr must come from
    ''' PitchLineFound on the same unchanged file so that it indexes the line that holds the
    ''' setting.
    ''' </summary>
    Private Sub ChangePitchLine(ByVal fName As String, ByVal Nr As Integer)
        Array.Resize(ReadLines, 0)
        Dim loop1 As Integer
        Dim writeFile As StreamWriter
        Dim addLine, strNew As String

        If File.Exists(fName) Then
            'Read lines from file
            Dim objReader As New System.IO.StreamReader(fName)
            Do While objReader.EndOfStream = False
                Array.Resize(ReadLines, ReadLines.Length + 1)
                ReadLines(ReadLines.Length - 1) = objReader.ReadLine()
            Loop

            objReader.Close()
            objReader.Dispose()

        End If

        'Set our new line(s)

        strNew = Format(Me.numHudView.Value, "#0.0")
        ReadLines(Nr) = "hudview_pitch " + strNew + ";"

        'Write back the lines 
        addLine = ReadLines(0)
        For loop1 = 1 To ReadLines.Length - 1
            addLine = addLine & vbNewLine & ReadLines(loop1)
        Next

        'Save
        Try
            writeFile = IO.File.CreateText(fName)
            writeFile.Write(addLine)
            writeFile.Flush()
            writeFile.Dispose()
        Catch ex As Exception

            MsgBox("File could not be created or written to." & vbNewLine & _
                   "Please verify that the fName is correct, and that you have write permissions for the desired directory." & vbNewLine & _
                   "" & vbNewLine & _
                   "Exception: " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Degree and radian factors, 180/π and π/180; DTR converts the pitch control's degrees for its
    ''' label.
    ''' </summary>
    Public RTD As Single = 57.29578F
    Public DTR As Single = 0.01745329F

    Private Function PitchToRadian(ByVal Deg As Single) As Single
        Dim Rad As Single
        ' Wandeln
        Rad = Deg * DTR
        Return Rad
    End Function

    ''' <summary>
    ''' Same flow as GoPitch for the hudview_fov setting, using FovLineFound, AddFovLine and
    ''' ChangeFovLine, with the same -2, -1 and index handling.
    ''' </summary>
    Private Function GoFov() As Boolean
        Dim ckptDir As String = artdir & "ckptart\"
        Dim ckptFile As String = ckptDir & "3dckpit.dat"
        Dim result As Integer

        'check if 3dckpit.dat exists in selected dir
        If Not File.Exists(ckptFile) Then
            Dim rslt = MessageBox.Show("File not found in dir." & vbNewLine & "Reverting back to  default dir.", "Caution", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If rslt = DialogResult.No Then
                Return False
            Else
                ckptDir = strFalconDir & "\data\art\ckptart\"
                ckptFile = ckptDir & "3dckpit.dat"
                If Not Directory.Exists(ckptDir) Then Return False
            End If
        End If

        'check if fov line exists
        result = FovLineFound(ckptFile)

        If result = -1 Then
            'modify the file or create it
            AddFovLine(ckptFile)
        ElseIf result <> -2 AndAlso result >= 0 Then
            'change the line only
            ChangeFovLine(ckptFile, result)
        End If

        'set the second dir and subdirs
        SubDirs = getAllFolders(ckptDir)

        For i = 0 To SubDirs.Length - 1

            'set ckptFile
            ckptFile = SubDirs(i) & "\3dckpit.dat"

            'set result
            result = FovLineFound(ckptFile)
            If result = -1 Then
                'modify the file or create it
                AddFovLine(ckptFile)
            ElseIf result >= 0 Then
                'change the line only
                ChangeFovLine(ckptFile, result)
            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' Returns the zero-based index of the first line containing "hudview_fov" in any letter case,
    ''' -1 when none does, and -2 when the file is missing.
    ''' </summary>
    Private Function FovLineFound(ByVal fName As String) As Integer

        Dim NextLine As String
        Dim ret As Integer = -1
        Dim loop1 As Integer = 0

        If File.Exists(fName) Then
            'check if hudview_fov exists in file
            Dim objReader As New System.IO.StreamReader(fName)
            Do While objReader.EndOfStream = False
                NextLine = objReader.ReadLine()
                NextLine = LCase(NextLine)
                If InStr(NextLine, "hudview_fov") > 0 Then
                    ret = loop1
                    objReader.Close()
                    objReader.Dispose()
                    Exit Do
                End If
                loop1 += 1
            Loop
            objReader.Close()
            objReader.Dispose()
        Else
            ret = -2
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Same block insertion as AddPitchLine. numFov's Decimal value is concatenated without a
    ''' format string, so it appears with the decimal places the control holds.
    ''' </summary>
    Private Sub AddFovLine(ByVal fName As String)
        Array.Resize(ReadLines, 0)
        Dim loop1, blankLineStart As Integer
        Dim writeFile As StreamWriter
        Dim addLine As String
        If File.Exists(fName) Then
            'Read lines from file
            Dim objReader As New System.IO.StreamReader(fName)
            Do While objReader.EndOfStream = False
                Array.Resize(ReadLines, ReadLines.Length + 1)
                ReadLines(ReadLines.Length - 1) = objReader.ReadLine()
            Loop
            objReader.Close()
            objReader.Dispose()
        End If

        ' A file with no empty line gets one at its end (Nothing counts as empty), so the block
        ' goes after its last line and no line is lost.
        If Array.IndexOf(ReadLines, "") < 0 Then Array.Resize(ReadLines, ReadLines.Length + 1)

        'set additional lines
        Array.Resize(WriteLines, ReadLines.Length + 3)

        'find first blank entry  
        For loop1 = 0 To ReadLines.Length - 1
            If ReadLines(loop1) = "" Then
                blankLineStart = loop1
                Exit For
            End If
        Next

        'Copy lines until first blank
        Array.Copy(ReadLines, 0, WriteLines, 0, blankLineStart)

        'Copy the rest
        Array.Copy(ReadLines, blankLineStart + 1, WriteLines, blankLineStart + 4, WriteLines.Length - blankLineStart - 4)
        'Set our new line(s)

        WriteLines(blankLineStart) = ""
        ' The header contains no "hudview_fov", so FovLineFound later finds the value line and not
        ' this comment.
        WriteLines(blankLineStart + 1) = "//HUD only view, FOV"
        WriteLines(blankLineStart + 2) = "hudview_fov " & Me.numFov.Value & ";"
        WriteLines(blankLineStart + 3) = ""

        addLine = WriteLines(0)
        For loop1 = 1 To WriteLines.Length - 1
            addLine = addLine & vbNewLine & WriteLines(loop1)
        Next

        'Save
        Try
            writeFile = IO.File.CreateText(fName)
            writeFile.Write(addLine)
            writeFile.Flush()
            writeFile.Dispose()

        Catch ex As Exception

            MsgBox("File could not be created or written to." & vbNewLine & _
                   "Please verify that the fName is correct, and that you have write permissions for the desired directory." & vbNewLine & _
                   "" & vbNewLine & _
                   "Exception: " & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Replaces line Nr, found by FovLineFound on this file, with a fresh hudview_fov line and
    ''' writes all lines back.
    ''' </summary>
    Private Sub ChangeFovLine(ByVal fName As String, ByVal Nr As Integer)
        Array.Resize(ReadLines, 0)
        Dim loop1 As Integer
        Dim writeFile As StreamWriter
        Dim addLine As String

        If File.Exists(fName) Then
            'Read lines from file
            Dim objReader As New System.IO.StreamReader(fName)
            Do While objReader.EndOfStream = False
                Array.Resize(ReadLines, ReadLines.Length + 1)
                ReadLines(ReadLines.Length - 1) = objReader.ReadLine()
            Loop

            objReader.Close()
            objReader.Dispose()

        End If

        'Set our new line(s)
        ReadLines(Nr) = "hudview_fov " & Me.numFov.Value & ";"

        'Write back the lines 
        addLine = ReadLines(0)
        For loop1 = 1 To ReadLines.Length - 1
            addLine = addLine & vbNewLine & ReadLines(loop1)
        Next

        'Save
        Try
            writeFile = IO.File.CreateText(fName)
            writeFile.Write(addLine)
            writeFile.Flush()
            writeFile.Dispose()
        Catch ex As Exception

            MsgBox("File could not be created or written to." & vbNewLine & _
                   "Please verify that the fName is correct, and that you have write permissions for the desired directory." & vbNewLine & _
                   "" & vbNewLine & _
                   "Exception: " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Same flow as GoPitch for hudview_tint_color, using TintLineFound, AddTintLine and
    ''' ChangeTintLine.
    ''' </summary>
    Private Function GoTint() As Boolean
        Dim ckptDir As String = artdir & "ckptart\"
        Dim ckptFile As String = ckptDir & "3dckpit.dat"
        Dim result As Integer

        'check if 3dckpit.dat exists in selected dir
        If Not File.Exists(ckptFile) Then
            Dim rslt = MessageBox.Show("File not found in dir." & vbNewLine & "Reverting back to  default dir.", "Caution", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If rslt = DialogResult.No Then
                Return False
            Else
                ckptDir = strFalconDir & "\data\art\ckptart\"
                ckptFile = ckptDir & "3dckpit.dat"
                If Not Directory.Exists(ckptDir) Then Return False
            End If
        End If

        'check if tint line exists
        result = TintLineFound(ckptFile)

        If result = -1 Then
            'modify the file or create it
            AddTintLine(ckptFile)
        ElseIf result <> -2 AndAlso result >= 0 Then
            'change the line only
            ChangeTintLine(ckptFile, result)
        End If

        'set the second dir and subdirs
        SubDirs = getAllFolders(ckptDir)

        For i = 0 To SubDirs.Length - 1

            'set ckptFile
            ckptFile = SubDirs(i) & "\3dckpit.dat"

            'set result
            result = TintLineFound(ckptFile)
            If result = -1 Then
                'modify the file or create it
                AddTintLine(ckptFile)
            ElseIf result >= 0 Then
                'change the line only
                ChangeTintLine(ckptFile, result)
            End If

        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the zero-based index of the first line containing "hudview_tint_color" in any letter
    ''' case, -1 when none does, and -2 when the file is missing.
    ''' </summary>
    Private Function TintLineFound(ByVal fName As String) As Integer

        Dim NextLine As String
        Dim ret As Integer = -1
        Dim loop1 As Integer = 0

        If File.Exists(fName) Then
            'check if hudview_tint_color exists in file
            Dim objReader As New System.IO.StreamReader(fName)
            Do While objReader.EndOfStream = False
                NextLine = objReader.ReadLine()
                NextLine = LCase(NextLine)
                If InStr(NextLine, "hudview_tint_color") > 0 Then
                    ret = loop1
                    objReader.Close()
                    objReader.Dispose()
                    Exit Do
                End If
                loop1 += 1
            Loop
            objReader.Close()
            objReader.Dispose()
        Else
            ret = -2
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Same block insertion as AddPitchLine, with TintColor written as a plain decimal integer.
    ''' </summary>
    Private Sub AddTintLine(ByVal fName As String)
        Array.Resize(ReadLines, 0)
        Dim loop1, blankLineStart As Integer
        Dim writeFile As StreamWriter
        Dim addLine As String
        If File.Exists(fName) Then
            'Read lines from file
            Dim objReader As New System.IO.StreamReader(fName)
            Do While objReader.EndOfStream = False
                Array.Resize(ReadLines, ReadLines.Length + 1)
                ReadLines(ReadLines.Length - 1) = objReader.ReadLine()
            Loop
            objReader.Close()
            objReader.Dispose()
        End If

        ' A file with no empty line gets one at its end (Nothing counts as empty), so the block
        ' goes after its last line and no line is lost.
        If Array.IndexOf(ReadLines, "") < 0 Then Array.Resize(ReadLines, ReadLines.Length + 1)

        'set additional lines
        Array.Resize(WriteLines, ReadLines.Length + 3)

        'find first blank entry  
        For loop1 = 0 To ReadLines.Length - 1
            If ReadLines(loop1) = "" Then
                blankLineStart = loop1
                Exit For
            End If
        Next

        'Copy lines until first blank
        Array.Copy(ReadLines, 0, WriteLines, 0, blankLineStart)

        'Copy the rest
        Array.Copy(ReadLines, blankLineStart + 1, WriteLines, blankLineStart + 4, WriteLines.Length - blankLineStart - 4)
        'Set our new line(s)

        WriteLines(blankLineStart) = ""
        WriteLines(blankLineStart + 1) = "//HUD only view, Tint color"
        WriteLines(blankLineStart + 2) = "hudview_tint_color " & TintColor & ";"
        WriteLines(blankLineStart + 3) = ""

        addLine = WriteLines(0)
        For loop1 = 1 To WriteLines.Length - 1
            addLine = addLine & vbNewLine & WriteLines(loop1)
        Next

        'Save
        Try
            writeFile = IO.File.CreateText(fName)
            writeFile.Write(addLine)
            writeFile.Flush()
            writeFile.Dispose()

        Catch ex As Exception

            MsgBox("File could not be created or written to." & vbNewLine & _
                   "Please verify that the fName is correct, and that you have write permissions for the desired directory." & vbNewLine & _
                   "" & vbNewLine & _
                   "Exception: " & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Replaces line Nr, found by TintLineFound on this file, with the current TintColor and writes
    ''' all lines back.
    ''' </summary>
    Private Sub ChangeTintLine(ByVal fName As String, ByVal Nr As Integer)
        Array.Resize(ReadLines, 0)
        Dim loop1 As Integer
        Dim writeFile As StreamWriter
        Dim addLine As String

        If File.Exists(fName) Then
            'Read lines from file
            Dim objReader As New System.IO.StreamReader(fName)
            Do While objReader.EndOfStream = False
                Array.Resize(ReadLines, ReadLines.Length + 1)
                ReadLines(ReadLines.Length - 1) = objReader.ReadLine()
            Loop

            objReader.Close()
            objReader.Dispose()

        End If

        'Set our new line(s)
        ReadLines(Nr) = "hudview_tint_color " & TintColor & ";"

        'Write back the lines 
        addLine = ReadLines(0)
        For loop1 = 1 To ReadLines.Length - 1
            addLine = addLine & vbNewLine & ReadLines(loop1)
        Next

        'Save
        Try
            writeFile = IO.File.CreateText(fName)
            writeFile.Write(addLine)
            writeFile.Flush()
            writeFile.Dispose()
        Catch ex As Exception

            MsgBox("File could not be created or written to." & vbNewLine & _
                   "Please verify that the fName is correct, and that you have write permissions for the desired directory." & vbNewLine & _
                   "" & vbNewLine & _
                   "Exception: " & ex.Message)

        End Try

    End Sub
#End Region

End Class
