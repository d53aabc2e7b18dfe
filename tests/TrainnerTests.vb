''' <summary>
''' One test a job of Module1.Main, each running the built Trainner.exe under Mono as its user does
''' and reading the game stand-in's memory back, then the finds of Trainner themselves. The tests
''' share one class, so they run one after another: each needs to know which games run.
''' </summary>
Public Class TrainnerTests
    Private Shared ReadOnly Here As String = AppDomain.CurrentDomain.BaseDirectory
    Private Shared ReadOnly GameDir As String = Path.Combine(Here, "game")
    Private Shared ReadOnly GameExe As String = Path.Combine(GameDir, "PlantsVsZombies.exe")
    Private Shared ReadOnly TrainnerExe As String = Path.Combine(Here, "Trainner.exe")

    ''' <summary>Starts a game stand-in and waits until its memory and window are there.</summary>
    Private Shared Function StartGame(exe As String, title As String) As Process
        Dim game As Process = Process.Start(exe, """" & title & """")
        Assert.True(SpinWait.SpinUntil(Function() File.ReadAllText("/proc/" & game.Id & "/maps").Contains("VirtualAllocEx"), 10000))
        Return game
    End Function

    ''' <summary>Runs Trainner.exe from another folder than the game's; a message box fails it.</summary>
    Private Shared Sub RunTrainner(exe As String, Optional argument As String = "")
        Using run As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & argument) With {.UseShellExecute = False, .WorkingDirectory = Path.GetTempPath()})
            If Not run.WaitForExit(60000) Then run.Kill() : Assert.Fail("Trainner.exe did not end: it shows a message box")
        End Using
    End Sub

    ''' <summary>The games now running under the stand-in's name.</summary>
    Private Shared Function Games() As Process()
        Return Process.GetProcessesByName("PlantsVsZombies")
    End Function

    ''' <summary>
    ''' Kills the games and waits until they are gone from /proc: a killed game that Trainner.exe
    ''' started stays there, found by name, until the system's first process reaps it.
    ''' </summary>
    Private Shared Sub KillGames()
        For Each game As Process In Games().Concat(Process.GetProcessesByName("Other"))
            game.Kill()
            Assert.True(SpinWait.SpinUntil(Function() Not Directory.Exists("/proc/" & game.Id), 10000))
        Next
    End Sub

    Private Shared Sub AssertPatched(game As Process)
        Using memory As New FileStream("/proc/" & game.Id & "/mem", FileMode.Open, FileAccess.Read)
            Dim read = Function(address As Integer, count As Integer) As Byte()
                           Dim bytes(count - 1) As Byte
                           memory.Position = address
                           memory.Read(bytes, 0, count)
                           Return bytes
                       End Function
            Assert.Equal(40, BitConverter.ToInt32(read(&H69F21C, 4), 0))
            Assert.Equal(New Byte() {&H81, &HBE, &HB8, &H0, &H0, &H0, &H8, &H7, &H0, &H0}, read(&H532B96, 10))
            Assert.Equal(&HE8, read(&H45E212, 1)(0))
            Dim target As Integer = &H45E212 + 5 + BitConverter.ToInt32(read(&H45E213, 4), 0)
            Assert.Equal(New Byte() {&HC7, &H43, &H40, &H40, &H1F}, read(target, 5))
        End Using
    End Sub

    <Fact>
    Public Sub PathGiven_StartsTheGameFromItsFolderAndPatchesIt()
        Try
            RunTrainner(TrainnerExe, GameExe)
            Dim game As Process = Assert.Single(Games())
            Assert.True(File.Exists("/proc/" & game.Id & "/cwd/PlantsVsZombies.exe"))
            AssertPatched(game)
        Finally
            KillGames()
        End Try
    End Sub

    <Fact>
    Public Sub NoArgument_StartsTheGameInItsOwnFolderAndPatchesIt()
        Try
            File.Copy(TrainnerExe, Path.Combine(GameDir, "Trainner.exe"), True)
            RunTrainner(Path.Combine(GameDir, "Trainner.exe"))
            AssertPatched(Assert.Single(Games()))
        Finally
            KillGames()
        End Try
    End Sub

    <Fact>
    Public Sub NoArgument_FindsARunningGameByEitherMainWindowTitle()
        Try
            For Each title As String In {"植物大战僵尸中文版", "Plants vs. Zombies"}
                ' Named Other.exe, the game is found by its window alone.
                Using game As Process = StartGame(Path.Combine(Here, "other", "Other.exe"), title)
                    RunTrainner(TrainnerExe)
                    AssertPatched(game)
                    KillGames()
                End Using
            Next
        Finally
            KillGames()
        End Try
    End Sub

    <Fact>
    Public Sub NoArgument_FindsARunningGameByItsProcessName()
        Try
            Using game As Process = StartGame(GameExe, "neither title")
                RunTrainner(TrainnerExe)
                AssertPatched(game)
            End Using
        Finally
            KillGames()
        End Try
    End Sub

    <Fact>
    Public Sub Finds_ReturnFalseWithoutAGame_AndStartNoSecondGame()
        Try
            Dim empty As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
            Assert.False(Trainner.FindGameByPath(empty, "PlantsVsZombies", True))
            Assert.False(Trainner.FindGameByMainWindow("Plants vs. Zombies"))
            Assert.False(Trainner.FindGameInProcess("PlantsVsZombies.exe"))
            Assert.Empty(Games())
            Using game As Process = StartGame(GameExe, "Plants vs. Zombies")
                Assert.False(Trainner.FindGameByPath(GameDir, "PlantsVsZombies.exe", True))
                Assert.Single(Games())
            End Using
        Finally
            KillGames()
        End Try
    End Sub
End Class
