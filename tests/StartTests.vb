Imports FATS

' FATS's start, login, launcher update and close, through Sub Main's own routines against the stand-ins.
<Collection("FATS")>
Public Class StartTests

    <Fact>
    Public Sub LoginOpensMainFormWithAccountsAndLivePrices()
        FatsSession.Open()
        Assert.Equal("DEALER1", loginAccount)
        Assert.True(isObjectContainedInCollection(AccountInformation.accountsCollection, "ABC123"))
        feed("HKFEFeed" & vbTab & "HSIZ6" & vbTab & "11" & vbTab & "25010")
        ' Scans market-data rows from 1, past the header, for a row whose column 0 is HSIZ6 and
        ' whose column 6 shows the fed field 11 value 25010.
        Assert.True(waitUntil(Function()
                                  Dim grid As AxVSFlex7N.AxVSFlexGrid = modFrmMain.fgMarketData
                                  For r As Integer = 1 To grid.Rows - 1
                                      If grid.get_TextMatrix(r, 0) = "HSIZ6" AndAlso grid.get_TextMatrix(r, 6) = "25010" Then Return True
                                  Next
                                  Return False
                              End Function))
    End Sub

    <Fact>
    Public Sub WrongPasswordAndDisabledLoginAreRefused()
        FatsSession.Open()
        ' checkLogin returns a value for a refused login and Nothing for an accepted one. Both
        ' refusals leave loginAccount at DEALER1.
        Assert.NotNull(checkLogin("DEALER2", "wrong"))
        Assert.NotNull(checkLogin("OLDUSER", "pw"))
        Assert.Equal("DEALER1", loginAccount)
    End Sub

    <Fact>
    Public Sub LoginReplacesTheLauncherWithANewerVersionOnly()
        FatsSession.Open()
        Dim updateFolder As String = Environment.GetEnvironmentVariable("STUB_UPDATES")
        Dim launcher As String = Path.Combine(Application.StartupPath, FATS_Launcher)
        LauncherTests.writeExe(Application.StartupPath, "1.0.0.1", "FATS_Launcher")
        LauncherTests.writeExe(updateFolder, "1.0.0.9", "FATS_Launcher")
        Try
            launcherUpdated = False
            Assert.Null(checkLogin("DEALER1", "pw"))
            Assert.True(waitUntil(Function() launcherUpdated))
            Assert.Equal("1.0.0.9", Diagnostics.FileVersionInfo.GetVersionInfo(launcher).FileVersion)

            launcherUpdated = False
            Dim stamp As DateTime = File.GetLastWriteTimeUtc(launcher)
            Assert.Null(checkLogin("DEALER1", "pw"))
            ' The second login must change nothing, and an absence cannot be waited for. So three
            ' fixed seconds pass before the flag, the write time and the missing .update file are
            ' checked.
            Threading.Thread.Sleep(3000)
            Assert.False(launcherUpdated)
            Assert.Equal(stamp, File.GetLastWriteTimeUtc(launcher))
            Assert.False(File.Exists(launcher & ".update"))
        Finally
            ' Both launcher files are removed even when an assert fails.
            File.Delete(Path.Combine(updateFolder, FATS_Launcher))
            File.Delete(launcher)
        End Try
    End Sub

    <Fact>
    Public Sub ClosingSavesSettingsAndResetsRegistryId()
        FatsSession.Open()
        Dim folder As String = Path.Combine(Application.StartupPath, "DEALER1")
        ' Deleting the file first makes its presence after Close prove that Close wrote it.
        File.Delete(Path.Combine(folder, "settings.txt"))
        ui(Sub() modFrmMain.Close())
        Assert.True(File.Exists(Path.Combine(folder, "settings.txt")))
        Assert.Equal(-1, FATS.modProcess.getProcessIDFromRegistry("FATS"))
    End Sub
End Class
