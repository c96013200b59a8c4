' Lists running processes found under the names "FATS" and "FATS_Launcher" and lets the user kill
' them, closing itself once none remain. The form starts hidden and shows only if the first lookup
' finds something. After every kill attempt, the list is rebuilt from a fresh lookup.
Imports System.Threading

Public Class frmCloseProcess
    Inherits System.Windows.Forms.Form

    Protected processName() As String = New String() {"FATS", "FATS_Launcher"}
    ''' <summary>
    ''' A one-based Collection of Process objects. List rows are added in the same order, so row n
    ''' maps to item n+1.
    ''' </summary>
    Protected runningProcess As Collection

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    '-----------------------------------------------------------------------
    '   Name        : frmCloseProcess_Load
    '   Inputs      : -
    '   Output      : -
    '   Description : When Form Load, automatically check list is empty.
    '-----------------------------------------------------------------------
    Private Sub frmCloseProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Hide()
        Try
            runningProcess = getProcessList(processName)
            If runningProcess.Count > 0 Then
                Me.Show()
                refreshProcessList()
            Else
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub refreshProcessList()
        Dim i As Integer
        Dim proc As Process
        Try
            lstProcess.Items.Clear()
            ' If reading any process's details throws, the empty Catch stops the loop and leaves
            ' the list partly filled.
            For i = 1 To runningProcess.Count Step 1
                proc = runningProcess.Item(i)
                lstProcess.Items.Add(proc.ProcessName & " [" & proc.StartTime.ToShortTimeString & "]")
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Try
            If lstProcess.SelectedIndex >= 0 Then
                ' Adding one converts the zero-based list index to the Collection's one-based
                ' index.
                closeProcess(lstProcess.SelectedIndex + 1)
            Else
                MessageBox.Show("Select a process first", "Close Process", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        runningProcess = getProcessList(processName)
        If runningProcess.Count = 0 Then
            ' Processes pending window messages before the form closes.
            Application.DoEvents()
            Me.Close()
        Else
            refreshProcessList()
        End If
    End Sub

    Private Sub lstProcess_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProcess.DoubleClick
        Try

            If lstProcess.SelectedIndex >= 0 Then
                If MessageBox.Show("Are you sure", "Close Process", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    closeProcess(lstProcess.SelectedIndex + 1)
                End If
            End If
        Catch ex As Exception

        End Try
        runningProcess = getProcessList(processName)
        If runningProcess.Count = 0 Then
            Application.DoEvents()
            Me.Close()
        Else
            refreshProcessList()
        End If
    End Sub

    ''' <summary>
    ''' Kills the process, then polls HasExited every 100 ms for at most 200 tries, about 20
    ''' seconds. It then waits another 500 ms before the caller's fresh process lookup.
    ''' </summary>
    Private Sub closeProcess(ByVal id As Integer)
        Dim proc As Process = runningProcess.Item(id)
        Dim i As Integer = 0
        proc.Kill()
        Do Until proc.HasExited Or i >= 200
            Thread.Sleep(100)
            i = i + 1
        Loop
        Thread.Sleep(500)
    End Sub
End Class
