Imports EldaRix
Imports Xunit

''' <summary>The data layer (groups, computers, search, logs, settings, passwords, version, debug log).</summary>
Public Class DataTests
    Private Shared Function Id() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 6)
    End Function

    <Fact>
    Public Sub Group_SettingsAreReadBackByANewStore()
        Dim g As String = "Data " & Id(), h As String = "Data " & Id()
        Ui(Sub()
               GroupSettings.AddGroup(g)
               GroupSettings.StartIP(g) = "127.0.0.1"
               GroupSettings.EndIP(g) = "127.0.0.9"
               GroupSettings.PortNum(g) = "5901"
               GroupSettings.NoBackgroundScan(g) = True
               GroupSettings.WindowsUserName(g) = "lab\admin"
               ' A group not yet stored gets its row with its first setting.
               GroupSettings.PortNum(h) = "5902"
           End Sub)
        Dim fresh As VNCScanSettings.clsGroupSettings = Ui(Function() New VNCScanSettings.clsGroupSettings)
        Assert.True(fresh.GroupExists(g))
        Assert.Equal({"127.0.0.1", "127.0.0.9", "5901", "lab\admin", "5902"}, {fresh.StartIP(g), fresh.EndIP(g), fresh.PortNum(g), fresh.WindowsUserName(g), fresh.PortNum(h)})
        Assert.True(fresh.NoBackgroundScan(g))
        Assert.Equal("1000", fresh.TimeOut(g))
        ' Numbers never stored read as none and as the least colour depth.
        Assert.Equal({0, 16}, {fresh.SortRank(g), CInt(fresh.RDP_Colors(g))})
    End Sub

    ''' <summary>J30 and the rename, move and delete paths of the main window.</summary>
    <Fact>
    Public Sub Computer_AddSaveRenameMoveDelete()
        Dim g1 As String = "Data " & Id(), g2 As String = "Data " & Id(), pc As String = "Bob's pc-" & Id()
        Ui(Sub()
               GroupSettings.AddGroup(g1)
               GroupSettings.AddGroup(g2)
               gComputer.AddNewComputer(pc, g1, "127.0.0.5")
               gComputer.Comments(pc, g1) = "Bob's desk"
               gComputer.PortNum(pc, g1) = "5902"
               gComputer.FoundVNC(pc, g1) = True
           End Sub)
        Dim cs As VNCScanSettings.ClientSettings = Ui(Function() New VNCScanSettings.ClientSettings)
        Assert.Equal({"127.0.0.5", "Bob's desk", "5902"}, {cs.IPAddress(pc, g1), cs.Comments(pc, g1), cs.PortNum(pc, g1)})
        Assert.True(cs.FoundVNC(pc, g1))

        Ui(Sub() gComputer.RenameComputerTo(pc & "-new", pc, g1))
        Assert.Equal({pc & "-new"}, Ui(Function() GroupSettings.GetComputerNames(g1).Cast(Of String).ToArray()))

        Ui(Sub() GroupSettings.CopyComputerTo({pc & "-new"}, g1, g2, False))
        Assert.Empty(Ui(Function() GroupSettings.GetComputerNames(g1)))
        Assert.Equal("Bob's desk", Ui(Function() cs.Comments(pc & "-new", g2)))

        Ui(Sub() DeleteComputers({pc & "-new"}, g2))
        Assert.False(Ui(Function() cs.ComputerExists(pc & "-new", g2)))
    End Sub

    ''' <summary>J48/J50: search by name, address and comment; the group's rows for the main window.</summary>
    <Fact>
    Public Sub Search_FindsByNameIpAndComment_AndGroupListHasTheRows()
        Dim g As String = "Data " & Id(), tag As String = Id(), other As String = "other-" & Id()
        Ui(Sub()
               GroupSettings.AddGroup(g)
               gComputer.AddNewComputer("srch-" & tag, g, "127.0.0.7")
               gComputer.AddNewComputer(other, g, "127.0.0.8")
               gComputer.Comments("srch-" & tag, g) = "printer room " & tag & "x"
               gComputer.VNCVersion("srch-" & tag, g) = "UltraVNC 1.2"
               gComputer.VNCVersion(other, g) = "TightVNC 2.8"
           End Sub)
        For Each text As String In {"srch-" & tag, "printer room " & tag, tag & "x"}
            Dim found = Ui(Function() GroupSettings.SearchForComputers(text))
            Assert.Equal({"srch-" & tag}, found.Select(Function(c) c.HostName).ToArray())
            Assert.Equal(g, found(0).ScanName)
        Next
        Assert.Contains(Ui(Function() GroupSettings.SearchForComputers("127.0.0.7")), Function(c) c.HostName = "srch-" & tag)

        Dim rows = Ui(Function() New clsClientListComputers(g).GetComputersDS()).Tables(0).Rows.Cast(Of DataRow)()
        Assert.Equal({"127.0.0.7", "127.0.0.8"}, rows.Select(Function(r) r("IPAddress").ToString()).OrderBy(Function(s) s).ToArray())
        Assert.Contains(rows, Function(r) r("Comments").ToString() = "printer room " & tag & "x")
        ' Order 10 lists by VNC version.
        Assert.Equal({other, "srch-" & tag}, Ui(Function() GroupSettings.GetComputersList(g, "10")).Select(Function(c) c.ComputerName).ToArray())
    End Sub

    ''' <summary>J65: a session is logged when it starts, closed when it ends and shown in the report, also on a non-US locale.</summary>
    <Fact>
    Public Sub ConnectionLog_WrittenClosedAndReported()
        Dim g As String = "Data " & Id(), pc As String = "log-" & Id()
        Dim text As String = Ui(Function()
                                    Dim culture = Threading.Thread.CurrentThread.CurrentCulture
                                    Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                                    Try
                                        Dim cLog As New clsConnectionLogs
                                        Dim started As String = New Date(Now.Year - 1, 3, 5, 10, 0, 0).ToString
                                        cLog.ConnectAction(pc, g, started, "Connecting to RDP (New)", 1)
                                        cLog.DisconnectAction(pc, g, started)
                                        Return cLog.GetLogsText(pc, g)
                                    Finally
                                        Threading.Thread.CurrentThread.CurrentCulture = culture
                                    End Try
                                End Function)
        Assert.Contains("Connection Logs for: " & pc, text)
        Assert.Contains("Connect Type:  RDP", text)
        Assert.Matches("Disconnected:  .*" & Now.Year, text)
        Assert.Contains("Started:     " & New Date(Now.Year - 1, 3, 5, 10, 0, 0).ToString(New Globalization.CultureInfo("de-DE")), text)
    End Sub

    <Fact>
    Public Sub ProgramSettings_OptionIsReadBackFromTheFile()
        Dim server As String = "smtp-" & Id() & ".example"
        Dim was As String = Ui(Function() PS.SMTPServer)
        Ui(Sub() PS.SMTPServer = server)
        Try
            Assert.Equal(server, New VNCScanSettings.clsProgramSettings(Ui(Function() PS.SettingsPath)).SMTPServer)
        Finally
            Ui(Sub() PS.SMTPServer = was)
        End Try
    End Sub

    ''' <summary>Passwords as the callers store and read them: keyed by the login, and the empty key for "vncscan".</summary>
    <Fact>
    Public Sub Passwords_DecryptUndoesEncrypt()
        Dim g As String = "Data " & Id(), pc As String = "pw-" & Id()
        Ui(Sub()
               gComputer.AddNewComputer(pc, g, "127.0.0.6")
               gComputer.WindowsUserName(pc, g) = "lab\admin"
               gComputer.WindowsPassword(pc, g) = Encrypt("s3cret!", "lab\admin")
           End Sub)
        Assert.Equal({"lab\admin", "s3cret!"}, Ui(Function() GetUserName(g, pc)))
        Assert.Equal("vnc pass", Decrypt(Encrypt("vnc pass", "vncscan"), ""))
        Assert.Equal("x", Decrypt(Encrypt("x", ""), ""))
        Assert.NotEqual("s3cret!", Decrypt(Encrypt("s3cret!", "lab\admin"), "other"))
    End Sub

    <Fact>
    Public Sub DatabaseVersion_FreshSeedAsksForNoUpgrade()
        Dim before As Integer = Messages.Count
        Dim ver As Integer = Ui(Function()
                                    Dim dv As New clsDatabaseVer
                                    dv.DatabaseInit()
                                    Return dv.DataBaseVer()
                                End Function)
        Assert.Equal(6, ver)
        Pump()
        Assert.Equal(before, Messages.Count)
    End Sub

    <Fact>
    Public Sub DebugLog_LineLandsInTheDaysLog()
        Dim marker As String = "marker " & Id()
        Dim was As Boolean = ShouldDebug
        ShouldDebug = True
        Try
            DW(marker)
        Finally
            ShouldDebug = was
        End Try
        DW("not written " & marker)
        Dim log As String = SettingsRoot & "\data\" & Now.Year & "." & Now.Month & "." & Now.Day & ".log"
        Dim text As String = IO.File.ReadAllText(log)
        Assert.Contains(marker, text)
        If Not was Then Assert.DoesNotContain("not written " & marker, text)
    End Sub
End Class
