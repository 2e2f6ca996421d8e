''' <summary>
''' Drives the main window MainScr through its buttons, lists and right-click handlers, then checks
''' the shared Module1 name arrays and the mcr.mdb store against palette files that Workspace
''' writes. xUnit builds a new instance for each test, so each test gets a fresh temporary folder, a
''' copied database, cleared state and a shown MainScr, all disposed at the end. A restart is
''' imitated by calling Workspace.ClearState, building a new MainScr and calling readMacroFromDB, so
''' any name seen afterwards must have come from the database. Clicks that open modal windows run
''' inside a Dialogs block, which answers the program's dialogs with its queued actions, in the
''' order the dialogs appear.
''' </summary>
Public Class MacroTests
    Implements IDisposable
    ''' <summary>
    ''' Declared before screen because field initialisers run in order: the Workspace constructor
    ''' sets the current folder and ffInstDir and clears the shared arrays before MainScr is built.
    ''' </summary>
    Private ReadOnly work As New Workspace()
    Private ReadOnly screen As New MainScr()

    Public Sub New()
        screen.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing closes the window this test showed, so it does not outlive the test.
        screen.Dispose()
    End Sub

    ' One character with book titles and two palette files: book 0 palette 0 (mcr.dat) and book 2
    ' palette 5 (mcr25.dat), read by 読み込み.
    Private Sub ReadAlice()
        work.AddCharacter("alice")
        ' Titles fill book slots 0, 1 and 2, so book 1 stays empty and book 2 is "Mage".
        work.WriteTitles("alice", "Warrior", "", "Mage")
        ' The first CTRL field carries the palette name as its second @ part and the macro name as
        ' its third; "a@Melee@Attack" gives palette Melee.
        work.WritePalette("alice", "mcr.dat", {Workspace.Field("a@Melee@Attack")}, {Workspace.Field("Provoke")})
        ' Only two CTRL fields are written, so CTRL slots 2-9 stay empty, while all ten ALT slots
        ' are filled as Alt0 to Alt9.
        work.WritePalette("alice", "mcr25.dat", {Workspace.Field("x@Heal@Cure"), Workspace.Field("Raise")},
                          Enumerable.Range(0, 10).Select(Function(i) Workspace.Field("Alt" & i)).ToArray())
        ' Button3 reads every palette file of every counted character into the arrays and stores
        ' them in mcr.mdb.
        screen.Button3.PerformClick()
    End Sub

    ''' <summary>
    ''' The selection order matters: picking a character fills the book list, and picking a book
    ''' fills the palette list.
    ''' </summary>
    Private Sub PickPalette(ByVal target As MainScr)
        target.userNameCB.SelectedIndex = 0
        target.bookNameCB.SelectedIndex = 2
        target.pltNameCB.SelectedIndex = 5
    End Sub

    ' The source names that the rename dialog showed, one for each time it opened.
    Private ReadOnly renamedFrom As New List(Of String)

    ''' <summary>
    ''' Builds one queued dialog answer that records the name the dialog showed, types the new name
    ''' and presses OK.
    ''' </summary>
    Private Function Rename(ByVal newName As String) As Action(Of Form)
        Return Sub(dialog)
                   renamedFrom.Add(CType(dialog, 名称変更).Label1.Text)
                   CType(dialog, 名称変更).TextBox1.Text = newName
                   CType(dialog, 名称変更).OK_Button.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub ReadingFillsTheNamesAndStoresEachPalette()
        ReadAlice()
        ' Only the counted folder appears in the character list.
        Assert.Equal({"alice"}, screen.userNameCB.Items.Cast(Of String)())
        Assert.Equal("Mage", bookName(0, 2))
        Assert.Equal("Heal", mcrPltName(0, 2, 5))
        Assert.Equal({"Cure", "Raise"}, {mcrNameCtr(0, 2, 5, 0), mcrNameCtr(0, 2, 5, 1)})
        ' ALT slot 0 of book 0, palette 0 comes from the ALT half of mcr.dat.
        Assert.Equal("Provoke", mcrNameAlt(0, 0, 0, 0))
        ' Each palette read was stored: a new start reads it back from the database.
        Workspace.ClearState()
        Using restarted As New MainScr()
            restarted.readMacroFromDB()
            ' readMacroFromDB fills the src arrays, which hold the names as read from the files.
            Assert.Equal({"Melee", "Heal"}, {srcMcrPltName(0, 0, 0), srcMcrPltName(0, 2, 5)})
            Assert.Equal("Alt9", srcMcrNameAlt(0, 2, 5, 9))
        End Using
    End Sub

    <Fact>
    Public Sub PickingCharacterBookAndPaletteShowsTheMacroNames()
        ReadAlice()
        screen.userNameCB.SelectedIndex = 0
        Assert.Equal(20, screen.bookNameCB.Items.Count)
        ' A book is listed as its title followed by its 1-based number, so index 2 shows "Mage
        ' (3)".
        Assert.Equal("Mage (3)", screen.bookNameCB.Items(2))
        screen.bookNameCB.SelectedIndex = 2
        Assert.Equal(10, screen.pltNameCB.Items.Count)
        ' Palette index 5 shows its name followed by 6.
        Assert.Equal("Heal (6)", screen.pltNameCB.Items(5))
        screen.pltNameCB.SelectedIndex = 5
        ' tb_ctrl1 to tb_ctrl10 show CTRL slots 0 to 9, and an unwritten slot shows as empty.
        Assert.Equal({"Cure", "Raise", ""}, {screen.tb_ctrl1.Text, screen.tb_ctrl2.Text, screen.tb_ctrl10.Text})
        Assert.Equal({"Alt0", "Alt9"}, {screen.tb_alt1.Text, screen.tb_alt10.Text})
    End Sub

    <Fact>
    Public Sub FixedPhraseTokensAreReplacedFromTheTextFiles()
        ' The values are written as INI sections and keys; a value in angle brackets is shown
        ' without them, so "<Hello>" becomes "Hello".
        File.WriteAllLines("text.txt", {"[3]", "5=<Hello>", "[2]", "7=Bye"})
        File.WriteAllLines("item.txt", {"[item]", "300=<Potion>", "12=Ether"})
        work.AddCharacter("alice")
        ' Each token is &HFD, a type byte, 0, two data bytes and &HFD. Type 2 with bytes 3 and 5
        ' reads section [3], key 5, which turns the first field into "SayHello!".
        work.WritePalette("alice", "mcr.dat", {
            Workspace.Field("x@P@Say ", &HFD, 2, 0, 3, 5, &HFD, "!"),
            Workspace.Field(&HFD, 4, 0, 2, 7, &HFD),
            Workspace.Field(&HFD, 7, 0, 1, 44, &HFD),
            Workspace.Field(&HFD, &HA, 0, 12, 99, &HFD)}, {})
        screen.Button3.PerformClick()
        ' 02 and 04 name a section and key of text.txt; 07 names item 1 * 256 + 44, 0A item 12.
        Assert.Equal({"SayHello!", "Bye", "Potion", "Ether"}, Enumerable.Range(0, 4).Select(Function(c) mcrNameCtr(0, 0, 0, c)))
        ' Type 5 is handled by neither text file, so the private replaceString returns its error
        ' text.
        Assert.Equal("定型文エラー", Workspace.CallPrivate(screen, "replaceString", New Byte() {&HFD, 5, 0, 1, 2, &HFD}))
    End Sub

    <Fact>
    Public Sub RightClickRenamesPaletteBookAndCharacter()
        ReadAlice()
        PickPalette(screen)
        ' The answers are used in the order the loop below opens the dialogs: palette, then book,
        ' then character.
        Using New Dialogs(Rename("Healing"), Rename("Spells"), Rename("Hero"))
            For Each list As ComboBox In {screen.pltNameCB, screen.bookNameCB, screen.userNameCB}
                ' Raised by reflection, because OnMouseUp is protected; the right button is what
                ' opens the rename dialog.
                Workspace.Raise(list, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
            Next
        End Using
        ' Each dialog showed the current name of what was clicked.
        Assert.Equal({"Heal", "Mage", "alice"}, renamedFrom)
        Assert.Equal({"Healing", "Spells", "Hero"}, {screen.pltNameCB.Items(5), screen.bookNameCB.Items(2), screen.userNameCB.Items(0)})
        Assert.Equal({"Healing", "Spells", "Hero"}, {mcrPltName(0, 2, 5), bookName(0, 2), userName(0)})
        ' After the rename, 変換 maps the source name "Heal" to the shown name "Healing".
        Assert.Equal("Healing", Workspace.CallPrivate(screen, "変換", "", "Heal"))
    End Sub

    <Fact>
    Public Sub CancelKeepsTheSourceName()
        ReadAlice()
        PickPalette(screen)
        Using New Dialogs(Sub(dialog) CType(dialog, 名称変更).Cancel_Button.PerformClick())
            Workspace.Raise(screen.pltNameCB, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
        End Using
        Assert.Equal("Heal", screen.pltNameCB.Items(5))
        ' A cancelled rename leaves 変換 returning the source name unchanged.
        Assert.Equal("Heal", Workspace.CallPrivate(screen, "変換", "", "Heal"))
    End Sub

    <Fact>
    Public Sub SavedMacroNamesComeBackAfterARestartAndReading()
        ReadAlice()
        PickPalette(screen)
        screen.tb_ctrl1.Text = "Big Cure"
        screen.tb_alt10.Text = "Last"
        Using dialogs As New Dialogs()
            ' Button1 saves the text boxes of the picked palette and shows exactly one message
            ' box, which Dialogs closes.
            screen.Button1.PerformClick()
            Assert.Equal(1, dialogs.Messages)
        End Using
        ' ClearState also resets userCount, so the character folder has to be counted again.
        Workspace.ClearState()
        work.AddCharacter("alice")
        Using restarted As New MainScr()
            restarted.Show()
            restarted.readMacroFromDB()
            PickPalette(restarted)
            Assert.Equal({"Big Cure", "Last"}, {restarted.tb_ctrl1.Text, restarted.tb_alt10.Text})
            ' Moving the file's write time five minutes ahead makes ファイルチェック treat it as changed
            ' on the next read.
            File.SetLastWriteTime(Path.Combine(work.Folder, "user", "alice", "mcr25.dat"), DateTime.Now.AddMinutes(5))
            ' The file still holds Cure and Alt9, yet the saved names shown below survive the new
            ' reading.
            restarted.Button3.PerformClick()
            PickPalette(restarted)
            Assert.Equal({"Big Cure", "Last"}, {restarted.tb_ctrl1.Text, restarted.tb_alt10.Text})
        End Using
    End Sub

    <Fact>
    Public Sub SavingWithNoPalettePickedSavesNothing()
        ReadAlice()
        screen.userNameCB.SelectedIndex = 0
        screen.bookNameCB.SelectedIndex = 2
        screen.tb_ctrl1.Text = "Big Cure"
        Using dialogs As New Dialogs()
            ' With no palette picked, Button1 opens no window at all and the names below stay as
            ' read.
            screen.Button1.PerformClick()
            Assert.Empty(dialogs.Shown)
        End Using
        Assert.Equal("Cure", mcrNameCtr(0, 2, 5, 0))
        Assert.Equal("Cure", Workspace.CallPrivate(screen, "変換", "", "Cure"))
    End Sub

    <Fact>
    Public Sub WriteMacroToDBInsertsThenUpdatesEveryName()
        ' Only the last index at each level is filled, so writing and reading must reach book 19,
        ' palette 9 and slot 9.
        userName(0) = "alice"
        srcUserName(0) = "alice"
        srcBookName(0, 19) = "Last"
        srcMcrPltName(0, 19, 9) = "P"
        srcMcrNameCtr(0, 19, 9, 9) = "C"
        srcMcrNameAlt(0, 19, 9, 9) = "A1"
        ' The first call stores the names; the second stores the same keys with ALT changed to A2.
        screen.writeMacroToDB()
        srcMcrNameAlt(0, 19, 9, 9) = "A2"
        screen.writeMacroToDB()
        Workspace.ClearState()
        screen.readMacroFromDB()
        ' Reading back gives A2, the value from the later write.
        Assert.Equal({"alice", "Last", "P", "C", "A2"}, {srcUserName(0), srcBookName(0, 19), srcMcrPltName(0, 19, 9), srcMcrNameCtr(0, 19, 9, 9), srcMcrNameAlt(0, 19, 9, 9)})
    End Sub

    <Fact>
    Public Sub AllTwentyCharactersAreWrittenAndReadBack()
        For i As Integer = 0 To 19
            userName(i) = "c" & i
            srcUserName(i) = "c" & i
        Next
        ' Book 0 of the twentieth character is the farthest name checked.
        srcBookName(19, 0) = "Last"
        Using dialogs As New Dialogs()
            screen.writeMacroToDB()
            Workspace.ClearState()
            screen.readMacroFromDB()
            ' Writing and reading all twenty characters brings up no message box.
            Assert.Equal(0, dialogs.Messages)
        End Using
        Assert.Equal({"c19", "Last"}, {srcUserName(19), srcBookName(19, 0)})
    End Sub

    <Fact>
    Public Sub FileCheckTellsNewChangedUnchangedAndMissingFiles()
        Dim file As String = Path.Combine(work.AddCharacter("alice"), "mcr.dat")
        ' An empty file is enough, because only the write time is varied.
        IO.File.WriteAllBytes(file, {})
        IO.File.SetLastWriteTime(file, New DateTime(2026, 1, 1, 10, 0, 0))
        ' The first check of a file returns 0 (new), and later checks compare against this time.
        Assert.Equal(0, screen.ファイルチェック(file))
        IO.File.SetLastWriteTime(file, New DateTime(2026, 1, 1, 10, 0, 59))
        ' Moving the time 59 seconds within the same minute returns 2 (unchanged).
        Assert.Equal(2, screen.ファイルチェック(file))
        IO.File.SetLastWriteTime(file, New DateTime(2026, 1, 1, 10, 1, 0))
        ' Reaching the next minute returns 1 (changed), and a file that does not exist returns 3.
        Assert.Equal(1, screen.ファイルチェック(file))
        Assert.Equal(3, screen.ファイルチェック(file & ".missing"))
    End Sub

    <Fact>
    Public Sub HowToUseOpensTheHelpAsADialog()
        Using dialogs As New Dialogs()
            screen.Button2.PerformClick()
            ' Button2 opens exactly one modal window, and it is a Form4.
            Assert.IsType(Of Form4)(Assert.Single(dialogs.Shown))
        End Using
    End Sub
End Class
