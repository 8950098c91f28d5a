''' <summary>Helpers shared by the tests.</summary>
Friend Module TestData

    ''' <summary>
    ''' A new folder holding the program's databases built by src/Database/build.sh, made the data folder
    ''' (|DataDirectory|) with the default database name.
    ''' </summary>
    Friend Function NewDataFolder() As String
        Dim Folder = Path.Combine(Path.GetTempPath(), "tarot-data-" & Guid.NewGuid().ToString("N"))
        Using Build = Process.Start(New ProcessStartInfo("sh", $"""{Path.Combine(RepoFolder(), "src", "Database", "build.sh")}"" ""{Folder}""") With {.UseShellExecute = False})
            Build.WaitForExit()
            Assert.Equal(0, Build.ExitCode)
        End Using
        AppDomain.CurrentDomain.SetData("DataDirectory", Folder)
        Language.LastConnectionString = Language.DefaultConnectionString
        Return Folder
    End Function

    ''' <summary>
    ''' The board shown on screen without its Load, which takes the user's data folder, and without the
    ''' first spread its Shown asks for.
    ''' </summary>
    Friend Sub ShowBoard(Board As Tablero)
        Dim Load = GetType(Tablero).GetMethod("Tablero_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        GetType(Form).GetEvent("Load").RemoveEventHandler(Board, Load.CreateDelegate(GetType(EventHandler), Board))
        Board.Filename = ""
        Board.Show()
    End Sub

    ''' <summary>The repository's folder.</summary>
    Friend Function RepoFolder() As String
        Dim Repo As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(Repo.FullName, "src", "Database", "build.sh"))
            Repo = Repo.Parent
        Loop
        Return Repo.FullName
    End Function

End Module

''' <summary>
''' What every test class inherits: each test starts from the settings and the language that the program's
''' start leaves (Tablero_Load on a new machine), whatever an earlier test or run left in the settings file.
''' </summary>
Public MustInherit Class ProgramStart

    Protected Sub New()
        With Global.Tarot_3.My.MySettings.Default
            .Reset()
            ' As Tablero_Load mends them: Mono saves a setting never read as an empty value.
            If .Language = Nothing Then .Language = "es-ES"
            If .BackColor.IsEmpty Then .BackColor = Color.Transparent
            Language.LastCulture = New Globalization.CultureInfo(.Language)
        End With
        Language.LastConnectionString = Language.DefaultConnectionString
    End Sub

End Class
