' At startup, reads the install folder from the registry, stores each subfolder name under its
' user folder into userdir, counting them in userCount, then calls MainScr.readMacroFromDB.
Namespace My
    
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim userdirfile As String

            ffInstDir = CType(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\PlayOnline\InstallFolder", "0001", Nothing), String)
            userCount = 0
            For Each userdirfile In My.Computer.FileSystem.GetDirectories(ffInstDir & "user")
                Dim str() As String = userdirfile.Split(System.IO.Path.DirectorySeparatorChar)
                userdir(userCount) = str(str.Length - 1)
                userCount = userCount + 1
            Next
            MainScr.readMacroFromDB()
        End Sub
    End Class


End Namespace
