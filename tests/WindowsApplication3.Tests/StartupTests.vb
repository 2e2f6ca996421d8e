''' <summary>
''' Checks that the start-up handler finds the install folder in the registry, counts each character
''' folder, and fills the main window's character list from the names cached in mcr.mdb.
''' </summary>
Public Class StartupTests
    <Fact>
    Public Sub StartupListsTheCharacterFoldersAndFillsTheCachedNames()
        Dim work As New Workspace()
        work.AddCharacter("alice")
        work.AddCharacter("bob")
        ' Names cached in mcr.mdb by an earlier reading.
        srcUserName(0) = "alice"
        srcUserName(1) = "bob"
        Using screen As New MainScr()
            ' Caches each character's name in mcr.mdb; ClearState then leaves the database as the
            ' only place these names are held.
            screen.writeMacroToDB2(0, 0, 0)
            screen.writeMacroToDB2(1, 0, 0)
        End Using
        Workspace.ClearState()
        ' The installer's value, in a registry store of the test's own.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(work.Folder, "registry"))
        ' The value is named 0001 and ends in a separator, as ffInstDir expects.
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\PlayOnline\InstallFolder", "0001", work.Folder & Path.DirectorySeparatorChar)

        ' The private start-up handler is called by reflection with no sender and no arguments.
        Workspace.CallPrivate(New Global.WindowsApplication3.My.MyApplication(), "MyApplication_Startup", Nothing, Nothing)

        Assert.Equal(2, userCount)
        ' Folders may be listed in any order, so they are sorted before comparing.
        Assert.Equal({"alice", "bob"}, userdir.Take(2).OrderBy(Function(name) name))
        Dim mainWindow As MainScr = Global.WindowsApplication3.My.MyProject.Forms.MainScr
        Assert.Equal({"alice", "bob"}, mainWindow.userNameCB.Items.Cast(Of String)())
        ' Clears the default instance so a later test builds a new main window.
        Global.WindowsApplication3.My.MyProject.Forms.MainScr = Nothing
    End Sub
End Class
