Imports System.Diagnostics
Imports System.Reflection
Imports System.Reflection.Emit
Imports FATS_Launcher

' The launcher's jobs, through its own routines, against the stand-in host that .ci/run starts
' (STUB_URL, with its update folder STUB_UPDATES).
<Collection("Launcher")>
Public Class LauncherTests

    Private Shared ReadOnly stubUrl As String = If(Environment.GetEnvironmentVariable("STUB_URL"), "http://127.0.0.1:18081/")
    ''' <summary>
    ''' The host serves updates from this folder; an exe written here is what the launcher
    ''' downloads.
    ''' </summary>
    Private Shared ReadOnly updateFolder As String = Environment.GetEnvironmentVariable("STUB_UPDATES")

    ' Writes an empty assembly carrying the given file version, as program & ".exe".
    Friend Shared Sub writeExe(ByVal folder As String, ByVal version As String, Optional ByVal program As String = "FATS")
        ' Only the name and version are set and the module is empty; the file is only read for its
        ' version here.
        Dim name As New AssemblyName(program) With {.Version = New Version(version)}
        Dim ab As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(name, AssemblyBuilderAccess.Save, folder)
        ab.DefineDynamicModule(program, program & ".exe")
        ' Writes a version resource from the assembly's attributes, which is what FileVersionInfo
        ' reads in the test.
        ab.DefineVersionInfoResource()
        ab.Save(program & ".exe")
    End Sub

    Private Shared Function run(ByVal form As Object, ByVal method As String) As Object
        ' Calls a parameterless method of the form by name, private ones included, and returns its
        ' result.
        Return form.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(form, Nothing)
    End Function

    ' The routines startProcess calls before it starts FATS.exe.
    Private Shared Sub checkAndDownload()
        Using f As New frmLauncher
            ' Reading Handle creates the window handle without showing the form.
            Dim h As IntPtr = f.Handle
            f.initGuidanceParameter()
            run(f, "checkUpdate")
            ' The download follows only when checkUpdate has set the private updateRequired flag.
            If CBool(f.GetType().GetField("updateRequired", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)) Then run(f, "downloadFiles")
        End Using
    End Sub

    <Fact>
    Public Sub UpdateReplacesFATSWithNewerVersionOnly()
        Dim work As String = Application.StartupPath
        Directory.SetCurrentDirectory(work)
        File.WriteAllText("gifnoc.bew", "GUIDANCE_ADD = " & stubUrl & "ats/fatsip.asp" & vbLf)
        writeExe(work, "1.2.3.4")
        writeExe(updateFolder, "1.2.4.0")
        Try
            checkAndDownload()
            Assert.Equal("1.2.4.0", FileVersionInfo.GetVersionInfo(Path.Combine(work, "FATS.exe")).FileVersion)

            Dim stamp As DateTime = File.GetLastWriteTimeUtc("FATS.exe")
            ' Waiting more than a second means any rewrite would show a different last-write time.
            Threading.Thread.Sleep(1100)
            checkAndDownload()
            Assert.Equal(stamp, File.GetLastWriteTimeUtc("FATS.exe"))
            ' No leftover update file remains when the versions already match.
            Assert.False(File.Exists("FATS.exe.update"))
        Finally
            ' Both copies are deleted so later runs start without them.
            File.Delete(Path.Combine(updateFolder, "FATS.exe"))
            File.Delete(Path.Combine(work, "FATS.exe"))
        End Try
    End Sub

    <Fact>
    Public Sub CloseProcessListsAndStopsFATS()
        Dim fake As String = Path.Combine(Path.GetTempPath(), "FATS")
        ' A copy of the system sleep program under the launcher's target name, so it appears in
        ' the process list under that name.
        File.Copy("/bin/sleep", fake, True)
        Dim proc As Process = Process.Start(fake, "60")
        Try
            Using f As New frmCloseProcess
                f.Show()
                Application.DoEvents()
                Dim index As Integer = -1
                For i As Integer = 0 To f.lstProcess.Items.Count - 1
                    ' Entries are the process name followed by " ["; the last matching entry is
                    ' the one chosen.
                    If CStr(f.lstProcess.Items(i)).StartsWith("FATS [") Then index = i
                Next
                Assert.True(index >= 0)
                f.lstProcess.SelectedIndex = index
                f.btnStop.PerformClick()
            End Using
            ' The stop handler has run by the time PerformClick returns, and the process must have
            ' exited by then.
            Assert.True(proc.HasExited)
        Finally
            ' Kills the sleep copy if stopping failed, so it does not outlive the test.
            If Not proc.HasExited Then proc.Kill()
        End Try
    End Sub
End Class
