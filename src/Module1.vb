Module Module1
    ''' <summary>
    ''' Picks the target process and patches it. The first strategy that returns True runs Modify
    ''' and jumps to freeGame, so later strategies and the failure messages are skipped. Every
    ''' path ends at freeGame, so FreeProcess runs whether or not a game was found.
    ''' </summary>
    Sub Main()
        ' Arguments come from the application's command line. Exactly one argument selects the
        ' path-based branch; zero or several go straight to the search chain.
        Dim args() As String = My.Application.CommandLineArgs.ToArray
        Dim pathFailed As Boolean = False
        If args.Length = 1 Then
            ' The argument is split into its folder and its file name. For "C:\Games\Run\game.exe",
            ' gamepath becomes "C:\Games\Run" and gamename becomes "game.exe", extension included.
            ' Either separator of the system works, and the folder of a bare file name is the
            ' current directory.
            Dim gamepath As String = Path.GetDirectoryName(Path.GetFullPath(args(0)))
            Dim gamename As String = Path.GetFileName(args(0))
            ' A True result means a target is selected, so Modify can write to it. On False, the
            ' code falls back to the same search chain used when no argument is given.
            If Trainner.FindGameByPath(gamepath, gamename, True) Then
                Modify()
            Else
                MessageBox.Show("已经有一个游戏进程在运行,点击确认尝试寻找它", "消息", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' Marks that a path was supplied but did not lead to a game. If the search chain
                ' then also fails, the user gets the final "cannot find" message instead of the
                ' hint to drag the game onto the program.
                pathFailed = True
                ' Jumps into the Else branch so both routes share one search chain rather than
                ' duplicating it.
                GoTo findGame
            End If
        Else
' Strategies are tried in a fixed order: the program's own folder by path, then two main window
' titles, then the process image name. In each single-line If, the statements after Then are
' joined by a colon, so Modify and the jump both run only when that find returns True.
findGame:
            If Trainner.FindGameByPath(Application.StartupPath, "PlantsVsZombies", True) Then Modify() : GoTo freeGame
            If Trainner.FindGameByMainWindow("植物大战僵尸中文版") Then Modify() : GoTo freeGame
            If Trainner.FindGameByMainWindow("Plants vs. Zombies") Then Modify() : GoTo freeGame
            If Trainner.FindGameInProcess("PlantsVsZombies.exe") Then Modify() : GoTo freeGame
            ' Only reached when every strategy returned False. pathFailed is True only when a
            ' command-line path was given and failed at the first check.
            If pathFailed Then
                MessageBox.Show("程序就是无法找到你的游戏", "消息", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                MessageBox.Show("程序无法寻找到正在运行的游戏,请尝试将游戏拖入本程序打开", "消息", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If
' Shared exit point for success, failure and the path fallback. FreeProcess is called exactly once
' on every route through Main.
freeGame:
        Trainner.FreeProcess()
    End Sub
    ''' <summary>
    ''' Writes a fixed list of values and byte sequences into the selected process. None of the
    ''' write calls take a process argument, so they act on whatever target the preceding successful
    ''' find left in Trainner. No write's outcome is checked, so the list always runs straight
    ''' through to the end. Nearly every address is a fixed absolute constant. The patch therefore
    ''' only fits a process whose memory sits exactly where these addresses expect.
    ''' </summary>
    Sub Modify()
        ' Only this address is determined at run time; the three blocks written at the end go to
        ' memory, memory + 20 and memory + 40. Those blocks are 15, 15 and 16 bytes long, so they
        ' need 56 bytes starting at the returned address. The first two blocks leave a 5-byte gap
        ' before the next offset.
        Dim memory As Integer = Trainner.AllocMemory()
        Trainner.WriteBytes(&H532B96, {&H81, &HBE, &HB8, &H0, &H0, &H0, &H8, &H7, &H0, &H0})
        ' Most Integer writes here go to addresses in the 0x69Fxxx range, several in pairs four
        ' bytes apart: 0x69F470/0x69F474, 0x69F590/0x69F594 and 0x69F5D8/0x69F5DC. Each pair gets
        ' the smaller value at the lower address.
        Trainner.WriteInteger(&H69F21C, 40)
        Trainner.WriteInteger(&H69F6D4, 225)
        Trainner.WriteInteger(&H522BB0, 2730)
        Trainner.WriteBytes(&H52FA7C, {&HC6, &H46, &H28, &H3, &H90, &H90, &H90})
        Trainner.WriteInteger(&H69F474, 3000)
        Trainner.WriteInteger(&H69F470, 50)
        Trainner.WriteInteger(&H69F590, 200)
        Trainner.WriteInteger(&H69F594, 3000)
        Trainner.WriteInteger(&H69F210, 50)
        Trainner.WriteInteger(&H69F5D8, 300)
        Trainner.WriteInteger(&H69F5DC, 1500)
        Trainner.WriteInteger(&H522FC7, 1000)
        ' This is the first of several byte blocks placed between 0x651CEA and 0x651F9A; the
        ' others follow at 0x651CEA, 0x651DAA, 0x651DE4, 0x651DEA, 0x651E2C, 0x651E78, 0x651EFA,
        ' 0x651F30 and 0x651F7C. Their lengths keep them from overlapping. For example, this
        ' 28-byte block ends at 0x651EEA, before 0x651EFA.
        Trainner.WriteBytes(&H651ECE, {&H83, &HBD, &HDC, &H0, &H0, &H0, &H0, &H7F, &HD, &H90, &H89, &HBD, &HC8, &H0, &H0, &H0, &HE9, &H3C, &HF4, &HED, &HFF, &H90, &HE9, &H36, &HF4, &HED, &HFF, &H90})
        Trainner.WriteBytes(&H531319, {&HE9, &HB0, &HB, &H12, &H0, &H90})
        ' This 76-byte block covers 0x651CEA up to 0x651D36, which stays clear of the block
        ' written later at 0x651DAA.
        Trainner.WriteBytes(&H651CEA, {&H83, &H7E, &H24, &H5, &H74, &H1E, &H83, &H7E, &H24, &H15, &H74, &H8, &HD9, &H5E, &H2C, &HE9, &H46, &H8E, &HED, &HFF, &HC7, &H46, &H24, &H7, &H0, &H0, &H0, &HD9, &H5E, &H2C, &HE9, &H37, &H8E, &HED, &HFF, &H90, &H83, &HBE, &HDC, &H0, &H0, &H0, &H0, &H74, &HB, &H90, &H90, &HD9, &H5E, &H2C, &HE9, &H23, &H8E, &HED, &HFF, &H90, &HD8, &H64, &H24, &H8, &HD8, &H64, &H24, &H8, &HD8, &H64, &H24, &H8, &HD9, &H5E, &H2C, &HE9, &HE, &H8E, &HED, &HFF})
        Trainner.WriteBytes(&H52AB3B, {&HE9, &HAA, &H71, &H12, &H0, &H90, &H90, &H90, &H90})
        Trainner.WriteBytes(&H5227B5, {&HE9, &H2A, &HF6, &H12, &H0, &H90, &H90, &H90, &H90, &H90})
        ' This 38-byte block starts at 0x651DEA. The 6-byte block on the next line starts at
        ' 0x651DE4, so 0x651DE4 + 6 ends exactly at 0x651DEA. Changing either length or start
        ' would make the two overlap or leave a gap.
        Trainner.WriteBytes(&H651DEA, {&H83, &H7F, &H24, &H6, &H74, &H10, &HC7, &H87, &HC8, &H0, &H0, &H0, &HE, &H1, &H0, &H0, &HE9, &HC0, &H9, &HED, &HFF, &H90, &HC7, &H87, &HC8, &H0, &H0, &H0, &HF4, &H1, &H0, &H0, &HE9, &HB0, &H9, &HED, &HFF, &H90})
        Trainner.WriteBytes(&H651DE4, {&H83, &H7F, &H24, &H5, &H74, &H16})
        ' Two separate three-byte writes go to nearby addresses: here at 0x4620D3, and at 0x4620D8
        ' a few lines later. 0x4620D3 + 3 = 0x4620D6, so they do not touch each other.
        Trainner.WriteBytes(&H4620D3, {&H83, &HF9, &HFF})
        Trainner.WriteBytes(&H651EFA, {&HC7, &H87, &HDC, &H0, &H0, &H0, &H78, &H5, &H0, &H0, &HE9, &HA3, &HA, &HED, &HFF, &H90})
        Trainner.WriteBytes(&H5229A6, {&HE9, &H4F, &HF5, &H12, &H0, &H90})
        Trainner.WriteBytes(&H4620D8, {&H83, &HF9, &HFF})
        ' Single Integer values are written into the 0x52xxxx range, where byte blocks are also
        ' written. The value at 0x52299C sits ten bytes below the block written at 0x5229A6.
        Trainner.WriteInteger(&H52299C, 270)
        Trainner.WriteInteger(&H522949, 1800)
        Trainner.WriteInteger(&H52337D, 270)

        ' This 36-byte block fills 0x651E2C up to 0x651E50. The next block in this region starts
        ' at 0x651E78.
        Trainner.WriteBytes(&H651E2C, {&H83, &H7F, &H24, &H8, &H74, &HA, &HC6, &H47, &H51, &H1, &HE9, &H2C, &HD4, &HED, &HFF, &H90, &H81, &H87, &HC8, &H0, &H0, &H0, &HF4, &H1, &H0, &H0, &HC6, &H47, &H51, &H1, &HE9, &H18, &HD4, &HED, &HFF, &H90})
        Trainner.WriteBytes(&H52F261, {&HE9, &HC6, &H2B, &H12, &H0, &H90})
        ' The following short writes are two to six bytes each, at scattered addresses below
        ' 0x4A0000. Each one is independent of its neighbours, so their order among themselves
        ' does not matter.
        Trainner.WriteBytes(&H41D7D0, {&HB0, &H1, &HC3, &H28, &H53, &H57})
        Trainner.WriteBytes(&H40E477, {&HEB, &H46})
        Trainner.WriteBytes(&H42E440, {&H31, &HC0, &HC3})
        Trainner.WriteBytes(&H44A514, {&H70, &H18})
        Trainner.WriteBytes(&H454109, {&H70, &H5})
        Trainner.WriteBytes(&H449E9D, {&HEB, &H1C})
        Trainner.WriteBytes(&H48AAD0, {&H30, &HC0, &HC3})
        Trainner.WriteBytes(&H48D32B, {&HEB, &HA})
        Trainner.WriteBytes(&H48C491, {&HEB, &H2D})
        Trainner.WriteBytes(&H449E7A, {&HEB, &H14})
        Trainner.WriteBytes(&H403A10, {&HB0, &H1, &HEB, &H5B, &H24, &HC})
        Trainner.WriteBytes(&H48A54C, {&HEB, &H4E})
        Trainner.WriteBytes(&H42DF5D, {&H38, &H59, &H54})
        Trainner.WriteInteger(&H4680F2, 410)
        ' These writes again come in pairs four bytes apart: 0x69F860/0x69F864, 0x69F884/0x69F888,
        ' 0x69F8CC/0x69F8D0, 0x69F8F0/0x69F8F4 and 0x69F938/0x69F93C. 0x69F918 is written on its
        ' own.
        Trainner.WriteInteger(&H69F864, 3000)
        Trainner.WriteInteger(&H69F888, 1500)
        Trainner.WriteInteger(&H69F8D0, 1500)
        Trainner.WriteInteger(&H69F8F4, 3000)
        Trainner.WriteInteger(&H69F918, 3000)
        Trainner.WriteInteger(&H69F93C, 3000)
        Trainner.WriteInteger(&H69F8CC, 250)
        Trainner.WriteInteger(&H69F938, 250)
        Trainner.WriteInteger(&H69F860, 500)
        Trainner.WriteInteger(&H69F8F0, 500)
        Trainner.WriteInteger(&H69F884, 125)
        Trainner.WriteBytes(&H52BA52, {&HC6, &H87, &HB4, &H0, &H0, &H0, &H79})
        Trainner.WriteInteger(&H45E242, 2500)
        Trainner.WriteInteger(&H69F7D0, 50)
        Trainner.WriteInteger(&H69F7D4, 3000)
        Trainner.WriteInteger(&H69F428, 175)
        Trainner.WriteInteger(&H69F398, 150)
        ' Twelve Integer values go to addresses six bytes apart, from 0x48C652 through 0x48C694.
        ' That is 0x48C652 + 11 × 6 = 0x48C694. Two more values follow at 0x48C6BF and 0x48C6BA,
        ' written in that order.
        Trainner.WriteInteger(&H48C652, 1000)
        Trainner.WriteInteger(&H48C658, 3000)
        Trainner.WriteInteger(&H48C65E, 8000)
        Trainner.WriteInteger(&H48C664, 300)
        Trainner.WriteInteger(&H48C66A, 9800)
        Trainner.WriteInteger(&H48C670, 9800)
        Trainner.WriteInteger(&H48C676, 250)
        Trainner.WriteInteger(&H48C67C, 75)
        Trainner.WriteInteger(&H48C682, 3000)
        Trainner.WriteInteger(&H48C688, 300)
        Trainner.WriteInteger(&H48C68E, 300)
        Trainner.WriteInteger(&H48C694, 500)
        Trainner.WriteInteger(&H48C6BF, 5000)
        Trainner.WriteInteger(&H48C6BA, 4800)
        Trainner.WriteBytes(&H40989B, {&H90, &H90})
        Trainner.WriteBytes(&H4098CE, {&HEB, &H16})
        Trainner.WriteInteger(&H467B7E, 200)
        Trainner.WriteInteger(&H467B6C, 500)
        ' This 30-byte block covers 0x651E78 up to 0x651E96, between the blocks at 0x651E2C and
        ' 0x651ECE.
        Trainner.WriteBytes(&H651E78, {&H83, &H7F, &H24, &H26, &H74, &HA, &H89, &H47, &H58, &H8B, &H7, &HE9, &H15, &HDC, &HE0, &HFF, &HC7, &H47, &H58, &H99, &H99, &H99, &H0, &H8B, &H7, &HE9, &H7, &HDC, &HE0, &HFF})
        Trainner.WriteBytes(&H45FA98, {&HE9, &HDB, &H23, &H1F, &H0})
        ' This 21-byte write starts at 0x45FAFA, 0x62 bytes after the 5-byte write at 0x45FA98, so
        ' the two do not overlap.
        Trainner.WriteBytes(&H45FAFA, {&H8D, &H70, &HDE, &H8D, &H46, &H63, &HE8, &HFB, &HF8, &H14, &H0, &H83, &HF8, &HA, &H7D, &H5, &HBE, &H4, &H0, &H0, &H0})
        ' The blocks at 0x651F30 (32 bytes, ending 0x651F50) and 0x651F7C (30 bytes, ending
        ' 0x651F9A) are the last two in this region.
        Trainner.WriteBytes(&H651F30, {&H83, &H7E, &H24, &H26, &H74, &HA, &H83, &H46, &H40, &HFC, &HE9, &HB8, &HDD, &HED, &HFF, &H90, &HC7, &H46, &H58, &H1, &H0, &H0, &H0, &H83, &H46, &H40, &HFC, &HE9, &HA7, &HDD, &HED, &HFF})
        Trainner.WriteBytes(&H52FCF0, {&HE9, &H3B, &H22, &H12, &H0, &H90, &H90})
        Trainner.WriteBytes(&H651F7C, {&H83, &H7B, &H24, &H26, &H74, &HC, &HC7, &H43, &H40, &H2C, &H1, &H0, &H0, &HE9, &HCB, &HBC, &HE0, &HFF, &HC7, &H43, &H40, &H10, &H0, &H0, &H0, &HE9, &HBF, &HBC, &HE0, &HFF})
        Trainner.WriteBytes(&H45DC52, {&HE9, &H25, &H43, &H1F, &H0, &H90, &H90})
        Trainner.WriteInteger(&H69F818, 0)
        Trainner.WriteInteger(&H69F81C, 3000)
        ' A single byte is written here, unlike the Integer writes around it. The two blocks of
        ' fill bytes that follow cover 0x430A25–0x430A2E and 0x430A7A–0x430A80, which leaves
        ' 0x430A63 between them untouched.
        Trainner.WriteByte(&H430A63, 110)
        Trainner.WriteBytes(&H430A25, {&H90, &H90, &H90, &H90, &H90, &H90, &H90, &H90, &H90, &H90})
        Trainner.WriteBytes(&H430A7A, {&H90, &H90, &H90, &H90, &H90, &H90, &H90})
        ' This 20-byte block ends at 0x651DBE, clear of the block at 0x651DE4.
        Trainner.WriteBytes(&H651DAA, {&HC7, &H43, &H24, &H33, &H0, &H0, &H0, &HC7, &H43, &H40, &HA0, &HF, &H0, &H0, &HE9, &HEE, &HC3, &HE0, &HFF, &H90})
        Trainner.WriteBytes(&H45E1A4, {&HE9, &H1, &H3C, &H1F, &H0, &H90, &H90})
        Trainner.WriteBytes(&H40D6A3, {&HEB, &H3})
        Trainner.WriteBytes(&H40D6AC, {&H90, &H90})
        ' A long run of Integer writes, each storing only 0 or 1, to addresses from 0x6A3774 to
        ' 0x6A4FF4. Each write is independent, and a few addresses appear twice with the same
        ' value.
        Trainner.WriteInteger(&H6A3824, 1)
        Trainner.WriteInteger(&H6A3828, 1)
        Trainner.WriteInteger(&H6A39C0, 1)
        Trainner.WriteInteger(&H6A39C4, 1)
        Trainner.WriteInteger(&H6A39C8, 1)
        Trainner.WriteInteger(&H6A39CC, 1)
        Trainner.WriteInteger(&H6A3834, 1)
        Trainner.WriteInteger(&H6A468C, 1)
        Trainner.WriteInteger(&H6A4690, 1)
        Trainner.WriteInteger(&H6A4694, 1)
        Trainner.WriteInteger(&H6A39D4, 1)
        Trainner.WriteInteger(&H6A4A94, 1)
        Trainner.WriteInteger(&H6A3774, 1)
        Trainner.WriteInteger(&H6A39D8, 0)
        Trainner.WriteInteger(&H6A3844, 1)
        Trainner.WriteInteger(&H6A4A98, 1)
        Trainner.WriteInteger(&H6A3848, 1)
        Trainner.WriteInteger(&H6A3914, 1)
        Trainner.WriteInteger(&H6A3C44, 1)
        Trainner.WriteInteger(&H6A3AAC, 0)
        Trainner.WriteInteger(&H6A3AB0, 0)
        Trainner.WriteInteger(&H6A39E4, 1)
        Trainner.WriteInteger(&H6A46A4, 1)
        Trainner.WriteInteger(&H6A4AA0, 1)
        Trainner.WriteInteger(&H6A3918, 1)
        Trainner.WriteInteger(&H6A3C48, 1)
        Trainner.WriteInteger(&H6A3B84, 0)
        Trainner.WriteInteger(&H6A3920, 1)
        Trainner.WriteInteger(&H6A46AC, 1)
        Trainner.WriteInteger(&H6A3AB8, 1)
        Trainner.WriteInteger(&H6A3858, 1)
        Trainner.WriteInteger(&H6A39F0, 1)
        Trainner.WriteInteger(&H6A3924, 1)
        Trainner.WriteInteger(&H6A3C54, 1)
        Trainner.WriteInteger(&H6A378C, 1)
        Trainner.WriteInteger(&H6A3B88, 0)
        Trainner.WriteInteger(&H6A3C58, 0)
        Trainner.WriteInteger(&H6A3D24, 0)
        Trainner.WriteInteger(&H6A4AB0, 1)
        Trainner.WriteInteger(&H6A3F88, 1)
        Trainner.WriteInteger(&H6A3B8C, 1)
        Trainner.WriteInteger(&H6A39F8, 1)
        Trainner.WriteInteger(&H6A4AB4, 1)
        Trainner.WriteInteger(&H6A3860, 1)
        Trainner.WriteInteger(&H6A392C, 1)
        Trainner.WriteInteger(&H6A392C, 1)
        Trainner.WriteInteger(&H6A46B8, 1)
        Trainner.WriteInteger(&H6A3B90, 1)
        Trainner.WriteInteger(&H6A3F8C, 1)
        Trainner.WriteInteger(&H6A39FC, 1)
        Trainner.WriteInteger(&H6A4AB8, 1)
        Trainner.WriteInteger(&H6A3864, 1)
        Trainner.WriteInteger(&H6A3AC8, 1)
        Trainner.WriteInteger(&H6A3930, 1)
        Trainner.WriteInteger(&H6A46BC, 1)
        Trainner.WriteInteger(&H6A3F90, 1)
        Trainner.WriteInteger(&H6A3B94, 0)
        Trainner.WriteInteger(&H6A3B94, 0)
        Trainner.WriteInteger(&H6A3934, 1)
        Trainner.WriteInteger(&H6A46C0, 1)
        Trainner.WriteInteger(&H6A3EC8, 1)
        Trainner.WriteInteger(&H6A3ECC, 1)
        Trainner.WriteInteger(&H6A3F98, 1)
        Trainner.WriteInteger(&H6A3938, 0)
        Trainner.WriteInteger(&H6A393C, 1)
        Trainner.WriteInteger(&H6A3BA0, 1)
        Trainner.WriteInteger(&H6A46C8, 1)
        Trainner.WriteInteger(&H6A3C6C, 1)
        Trainner.WriteInteger(&H6A3870, 1)
        Trainner.WriteInteger(&H6A4134, 1)
        Trainner.WriteInteger(&H6A4138, 1)
        Trainner.WriteInteger(&H6A4204, 1)
        Trainner.WriteInteger(&H6A3A0C, 1)
        Trainner.WriteInteger(&H6A46CC, 1)
        Trainner.WriteInteger(&H6A3AD8, 1)
        Trainner.WriteInteger(&H6A3BA8, 0)
        Trainner.WriteInteger(&H6A3A10, 1)
        Trainner.WriteInteger(&H6A413C, 1)
        Trainner.WriteInteger(&H6A3878, 1)
        Trainner.WriteInteger(&H6A3944, 1)
        Trainner.WriteInteger(&H6A3ADC, 1)
        Trainner.WriteInteger(&H6A46D0, 1)
        Trainner.WriteInteger(&H6A3948, 1)
        Trainner.WriteInteger(&H6A4140, 1)
        Trainner.WriteInteger(&H6A3EDC, 1)
        Trainner.WriteInteger(&H6A387C, 1)
        Trainner.WriteInteger(&H6A4B9C, 1)
        Trainner.WriteInteger(&H6A394C, 0)
        Trainner.WriteInteger(&H6A37B4, 0)
        Trainner.WriteInteger(&H6A3FAC, 0)
        Trainner.WriteInteger(&H6A3A18, 1)
        Trainner.WriteInteger(&H6A4144, 1)
        Trainner.WriteInteger(&H6A3BB0, 1)
        Trainner.WriteInteger(&H6A46D8, 1)
        Trainner.WriteInteger(&H6A37B8, 0)
        Trainner.WriteInteger(&H6A4874, 1)
        Trainner.WriteInteger(&H6A3884, 1)
        Trainner.WriteInteger(&H6A4BA4, 1)
        Trainner.WriteInteger(&H6A3FB0, 1)
        Trainner.WriteInteger(&H6A3A1C, 1)
        Trainner.WriteInteger(&H6A3EE4, 1)
        Trainner.WriteInteger(&H6A3BB4, 1)
        Trainner.WriteInteger(&H6A3888, 0)
        Trainner.WriteInteger(&H6A414C, 0)
        Trainner.WriteInteger(&H6A4080, 1)
        Trainner.WriteInteger(&H6A3AEC, 1)
        Trainner.WriteInteger(&H6A4878, 1)
        Trainner.WriteInteger(&H6A3EE8, 1)
        Trainner.WriteInteger(&H6A46E0, 1)
        Trainner.WriteInteger(&H6A421C, 1)
        Trainner.WriteInteger(&H6A3C88, 1)
        Trainner.WriteInteger(&H6A3AF0, 1)
        Trainner.WriteInteger(&H6A3A24, 1)
        Trainner.WriteInteger(&H6A388C, 1)
        Trainner.WriteInteger(&H6A3FB8, 1)
        Trainner.WriteInteger(&H6A487C, 1)
        Trainner.WriteInteger(&H6A3BBC, 1)
        Trainner.WriteInteger(&H6A46E4, 1)
        Trainner.WriteInteger(&H6A4BAC, 1)
        Trainner.WriteInteger(&H6A4E14, 1)
        Trainner.WriteInteger(&H6A4220, 1)
        Trainner.WriteInteger(&H6A4AE4, 1)
        Trainner.WriteInteger(&H6A4BB0, 1)
        Trainner.WriteInteger(&H6A37C4, 0)
        Trainner.WriteInteger(&H6A3AF8, 1)
        Trainner.WriteInteger(&H6A4488, 1)
        Trainner.WriteInteger(&H6A408C, 1)
        Trainner.WriteInteger(&H6A3FC0, 1)
        Trainner.WriteInteger(&H6A37C8, 0)
        Trainner.WriteInteger(&H6A3BC4, 0)
        Trainner.WriteInteger(&H6A46F0, 1)
        Trainner.WriteInteger(&H6A3898, 1)
        Trainner.WriteInteger(&H6A448C, 1)
        Trainner.WriteInteger(&H6A3EF8, 1)
        Trainner.WriteInteger(&H6A415C, 1)
        Trainner.WriteInteger(&H6A4AEC, 1)
        Trainner.WriteInteger(&H6A37CC, 0)
        Trainner.WriteInteger(&H6A37D0, 0)
        Trainner.WriteInteger(&H6A42F8, 0)
        Trainner.WriteInteger(&H6A3B00, 1)
        Trainner.WriteInteger(&H6A422C, 1)
        Trainner.WriteInteger(&H6A3EFC, 1)
        Trainner.WriteInteger(&H6A4490, 1)
        Trainner.WriteInteger(&H6A488C, 1)
        Trainner.WriteInteger(&H6A4BBC, 1)
        Trainner.WriteInteger(&H6A3BCC, 0)
        Trainner.WriteInteger(&H6A37D8, 0)
        Trainner.WriteInteger(&H6A3B08, 1)
        Trainner.WriteInteger(&H6A4894, 1)
        Trainner.WriteInteger(&H6A4300, 1)
        Trainner.WriteInteger(&H6A4234, 1)
        Trainner.WriteInteger(&H6A3F04, 1)
        Trainner.WriteInteger(&H6A4498, 1)
        Trainner.WriteInteger(&H6A4E28, 1)
        Trainner.WriteInteger(&H6A37DC, 0)
        Trainner.WriteInteger(&H6A3974, 0)
        Trainner.WriteInteger(&H6A416C, 1)
        Trainner.WriteInteger(&H6A4C94, 1)
        Trainner.WriteInteger(&H6A3CA4, 1)
        Trainner.WriteInteger(&H6A4AFC, 1)
        Trainner.WriteInteger(&H6A4BC8, 1)
        Trainner.WriteInteger(&H6A3B0C, 1)
        Trainner.WriteInteger(&H6A4E2C, 1)
        Trainner.WriteInteger(&H6A37E0, 0)
        Trainner.WriteInteger(&H6A4308, 1)
        Trainner.WriteInteger(&H6A423C, 1)
        Trainner.WriteInteger(&H6A4170, 1)
        Trainner.WriteInteger(&H6A3F0C, 1)
        Trainner.WriteInteger(&H6A4E30, 1)
        Trainner.WriteInteger(&H6A43D4, 1)
        Trainner.WriteInteger(&H6A4638, 1)
        Trainner.WriteInteger(&H6A3B10, 1)
        Trainner.WriteInteger(&H6A4C98, 1)
        Trainner.WriteInteger(&H6A3BDC, 1)
        Trainner.WriteInteger(&H6A38AC, 1)
        Trainner.WriteInteger(&H6A397C, 0)
        Trainner.WriteInteger(&H6A37E4, 0)
        Trainner.WriteInteger(&H6A44A4, 0)
        Trainner.WriteInteger(&H6A4174, 1)
        Trainner.WriteInteger(&H6A3BE0, 1)
        Trainner.WriteInteger(&H6A3A48, 1)
        Trainner.WriteInteger(&H6A4708, 1)
        Trainner.WriteInteger(&H6A48A0, 1)
        Trainner.WriteInteger(&H6A3B14, 1)
        Trainner.WriteInteger(&H6A4BD0, 1)
        Trainner.WriteInteger(&H6A4570, 1)
        Trainner.WriteInteger(&H6A44A8, 0)
        Trainner.WriteInteger(&H6A37E8, 0)
        Trainner.WriteInteger(&H6A4244, 0)
        Trainner.WriteInteger(&H6A4178, 1)
        Trainner.WriteInteger(&H6A48A4, 1)
        Trainner.WriteInteger(&H6A4574, 1)
        Trainner.WriteInteger(&H6A4644, 0)
        Trainner.WriteInteger(&H6A44AC, 1)
        Trainner.WriteInteger(&H6A4314, 1)
        Trainner.WriteInteger(&H6A4714, 1)
        Trainner.WriteInteger(&H6A4BDC, 1)
        Trainner.WriteInteger(&H6A4D74, 1)
        Trainner.WriteInteger(&H6A38C0, 1)
        Trainner.WriteInteger(&H6A398C, 1)
        Trainner.WriteInteger(&H6A3A58, 1)
        Trainner.WriteInteger(&H6A3B24, 1)
        Trainner.WriteInteger(&H6A3BF0, 1)
        Trainner.WriteInteger(&H6A431C, 1)
        Trainner.WriteInteger(&H6A4F10, 1)
        Trainner.WriteInteger(&H6A3990, 1)
        Trainner.WriteInteger(&H6A3B28, 1)
        Trainner.WriteInteger(&H6A3BF4, 0)
        Trainner.WriteInteger(&H6A4BE4, 1)
        Trainner.WriteInteger(&H6A38C4, 1)
        Trainner.WriteInteger(&H6A4650, 1)
        Trainner.WriteInteger(&H6A48B4, 1)
        Trainner.WriteInteger(&H6A3FF0, 1)
        Trainner.WriteInteger(&H6A3B2C, 1)
        Trainner.WriteInteger(&H6A3BF8, 1)
        Trainner.WriteInteger(&H6A38C8, 1)
        Trainner.WriteInteger(&H6A3FF4, 1)
        Trainner.WriteInteger(&H6A4BE8, 1)
        Trainner.WriteInteger(&H6A4F18, 1)
        Trainner.WriteInteger(&H6A4654, 0)
        Trainner.WriteInteger(&H6A4658, 1)
        Trainner.WriteInteger(&H6A3A64, 1)
        Trainner.WriteInteger(&H6A4CB8, 1)
        Trainner.WriteInteger(&H6A4D84, 1)
        Trainner.WriteInteger(&H6A425C, 1)
        Trainner.WriteInteger(&H6A4B20, 1)
        Trainner.WriteInteger(&H6A399C, 1)
        Trainner.WriteInteger(&H6A3B34, 1)
        Trainner.WriteInteger(&H6A48C0, 1)
        Trainner.WriteInteger(&H6A4BF0, 1)
        Trainner.WriteInteger(&H6A39A0, 1)
        Trainner.WriteInteger(&H6A48C4, 0)
        Trainner.WriteInteger(&H6A4FF0, 1)
        Trainner.WriteInteger(&H6A4660, 1)
        Trainner.WriteInteger(&H6A44C8, 1)
        Trainner.WriteInteger(&H6A4330, 1)
        Trainner.WriteInteger(&H6A472C, 1)
        Trainner.WriteInteger(&H6A4E58, 1)
        Trainner.WriteInteger(&H6A3B3C, 1)
        Trainner.WriteInteger(&H6A4FF4, 1)
        Trainner.WriteInteger(&H6A4004, 1)
        Trainner.WriteInteger(&H6A40D0, 1)
        Trainner.WriteInteger(&H6A4334, 1)
        Trainner.WriteInteger(&H6A38D8, 1)
        Trainner.WriteInteger(&H6A4730, 1)
        Trainner.WriteInteger(&H6A3C08, 1)
        Trainner.WriteInteger(&H6A44CC, 1)
        ' 0x69DCE0 lies outside the 0x6A3xxx–0x6A4xxx run above, and is followed by a single-byte
        ' write of 255.
        Trainner.WriteInteger(&H69DCE0, 8000)
        Trainner.WriteByte(&H45DE5D, 255)
        ' From here on the targets depend on the address AllocMemory returned. CallTo receives a
        ' fixed address and the allocated base; the bytes for that base are written on the next
        ' line. The two-byte write at 0x45E217 starts five bytes past 0x45E212.
        Trainner.CallTo(&H45E212, memory)
        ' Block at memory + 0, 15 bytes long, ending at memory + 15.
        Trainner.WriteBytes(memory, {&HC7, &H43, &H40, &H40, &H1F, &H0, &H0, &HC7, &H43, &H24, &H33, &H0, &H0, &H0, &HC3})
        Trainner.WriteBytes(&H45E217, {&H90, &H90})
        ' Same pattern as above, with a different fixed address and the block at memory + 20. The
        ' two-byte write at 0x45E447 again starts five bytes past the CallTo address, 0x45E442.
        Trainner.CallTo(&H45E442, memory + 20)
        ' 15 bytes ending at memory + 35. This block matches the one at memory + 0 except for its
        ' fourth and fifth bytes.
        Trainner.WriteBytes(memory + 20, {&HC7, &H43, &H40, &HA0, &HF, &H0, &H0, &HC7, &H43, &H24, &H33, &H0, &H0, &H0, &HC3})
        Trainner.WriteBytes(&H45E447, {&H90, &H90})
        ' The third CallTo targets memory + 40 and has no trailing two-byte write. Its 16-byte
        ' block ends at memory + 56, the highest offset this method uses.
        Trainner.CallTo(&H53184F, memory + 40)
        Trainner.WriteBytes(memory + 40, {&HF6, &HC3, &H2, &H75, &HA, &H83, &H7E, &H24, &H7, &H74, &H4, &H83, &H4, &H24, &H2, &HC3})
    End Sub
End Module
