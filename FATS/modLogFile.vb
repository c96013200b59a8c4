' Keeps two plain-text logs beside the executable: an event log for normal and error entries, and
' an approval log for approve and reject outcomes. Each file is named by the abbreviated weekday
' of today, so the files rotate weekly, and its first line holds the date it was started. The init
' routines compare that date with today, truncate the file when they differ, and then set a flag.
' The event-log writers call initLogFile themselves while that flag is clear, but writeApproveLog
' relies on initApproveLogFile having run first. Write failures are swallowed or reported through
' a message box.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module modLogFile

    ''' <summary>
    ''' Full path of the current event log; only initLogFile sets it, and both event-log writers
    ''' append to it.
    ''' </summary>
    Private logfile As String
    Private approveLogFile As String
    Public isLogInitialized As Boolean = False
    ''' <summary>
    ''' Starts True, so the event-log failure boxes stay hidden until other code sets it to False;
    ''' each box sets it back to True, so one reset allows at most one box.
    ''' </summary>
    Public isLogFileErrorPrompted As Boolean = True
    Public isApproveLogInitialized As Boolean = False

    '----------------- Modules for approve log --------------------

    Public Sub initApproveLogFile() '//@15JAN2010

        Try
            ' Format "ddd" gives the abbreviated weekday, e.g. ApproveLog_Mon.txt, so the same
            ' file is met again on that weekday next week.
            approveLogFile = System.Windows.Forms.Application.StartupPath & "\ApproveLog_" & VB.Format(VB.Today, "ddd") & ".txt"

            Dim sr As System.IO.StreamReader
            Dim oldDate As DateTime
            Dim datenow As String
            Dim Approvesw As System.IO.StreamWriter

            If System.IO.File.Exists(approveLogFile) Then
                sr = New System.IO.StreamReader(approveLogFile)
                ' The first line is the date header written below; it decides whether the existing
                ' content belongs to today.
                datenow = Trim(sr.ReadLine())
                sr.Close()

                Try
                    oldDate = DateTime.ParseExact(datenow, "dd-MM-yyyy", Nothing)

                    ' A header from any other day (e.g. the same weekday last week) marks the
                    ' content as stale, so the file is reopened without append, which truncates it
                    ' to just today's header.
                    If (DateDiff("d", oldDate, CDate(VB.Today)) <> 0) Then
                        Approvesw = New System.IO.StreamWriter(approveLogFile)
                        Approvesw.WriteLine(VB.Format(VB.Today, "dd-MM-yyyy"))
                        Approvesw.Flush()
                        Approvesw.Close()
                    End If
                Catch ex As Exception
                    ' A first line that does not parse as dd-MM-yyyy is treated like a stale
                    ' header and reset the same way.
                    Approvesw = New System.IO.StreamWriter(approveLogFile)
                    Approvesw.WriteLine(VB.Format(VB.Today, "dd-MM-yyyy"))
                    Approvesw.Flush()
                    Approvesw.Close()
                End Try

            Else
                'File not exists
                Approvesw = New System.IO.StreamWriter(approveLogFile, False)
                Approvesw.WriteLine(VB.Format(VB.Today, "dd-MM-yyyy"))
                Approvesw.Flush()
                Approvesw.Close()
            End If

            sr = Nothing
            Approvesw = Nothing
            ' Reached only when every step above succeeded; any failure drops into the empty Catch
            ' with the flag still False.
            isApproveLogInitialized = True

        Catch ex As Exception
        End Try

    End Sub

    '----------------- End of Modules for approve log -------------------


    '----------------- Modules for normal event log --------------------
    Public Sub initLogFile()
        Try
            ' Same weekday naming and date-header check as the approval log, applied to the
            ' EventLog_ file.
            logfile = System.Windows.Forms.Application.StartupPath & "\EventLog_" & VB.Format(VB.Today, "ddd") & ".txt"

            Dim sr As System.IO.StreamReader
            Dim oldDate As DateTime
            Dim datenow As String
            Dim sw As System.IO.StreamWriter

            If System.IO.File.Exists(logfile) Then
                sr = New System.IO.StreamReader(logfile)
                datenow = Trim(sr.ReadLine())
                sr.Close()

                Try
                    oldDate = DateTime.ParseExact(datenow, "dd-MM-yyyy", Nothing)

                    If (DateDiff("d", oldDate, CDate(VB.Today)) <> 0) Then
                        sw = New System.IO.StreamWriter(logfile)
                        sw.WriteLine(VB.Format(VB.Today, "dd-MM-yyyy"))
                        sw.Flush()
                        sw.Close()
                    End If
                Catch ex As Exception
                    sw = New System.IO.StreamWriter(logfile)
                    sw.WriteLine(VB.Format(VB.Today, "dd-MM-yyyy"))
                    sw.Flush()
                    sw.Close()
                End Try
            Else
                sw = New System.IO.StreamWriter(logfile, False)
                sw.WriteLine(VB.Format(VB.Today, "dd-MM-yyyy"))
                sw.Flush()
                sw.Close()
            End If

            sr = Nothing
            sw = Nothing
            ' Once set, later writes skip initialization for the rest of the run, so a run that
            ' crosses midnight keeps appending to the previous weekday's file.
            isLogInitialized = True
        Catch ex As Exception
            If isLogFileErrorPrompted = False Then
                MessageBox.Show("Error in writing the initializing log file !", "Advanced Trading System (.Net version)", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                isLogFileErrorPrompted = True
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line such as "Normal (09:15:02 AM): Originator: frmX.Load(): a b c)", opening
    ''' and closing the file on each call. It initializes the log on demand, and every exception is
    ''' caught here, so callers never see a logging failure.
    ''' </summary>
    Public Sub writeNormalLog(ByRef originator As String, ByRef whichFunction As String, ByRef miscMessage1 As String, ByRef miscMessage2 As String, ByRef miscMessage3 As String)
        Dim sw As System.IO.StreamWriter
        Dim errorString As String
        Try
            If isLogInitialized = False Then
                Call initLogFile()
            End If

            ' The hh/tt pair gives a 12-hour clock; the three messages are joined with single
            ' spaces even when some are empty.
            errorString = "Normal (" & Trim(VB.Format(Now, "hh:mm:ss tt")) & "): Originator: " & originator & "." & whichFunction & "(): " & miscMessage1 & " " & miscMessage2 & " " & miscMessage3 & ")"

            ' True opens the file in append mode, keeping the date header and earlier entries.
            sw = New System.IO.StreamWriter(logfile, True)
            sw.WriteLine(errorString)
            sw.Flush()
            sw.Close()
            sw = Nothing

        Catch ex As Exception
            If isLogFileErrorPrompted = False Then
                MessageBox.Show("Error in writing the error log file !", "Advanced Trading System (.Net version)", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                isLogFileErrorPrompted = True
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same on-demand init and per-call append as writeNormalLog, but the line carries the
    ''' exception message. With writeServer True the identical line also goes to
    ''' modMainForm.writeServerLog, but only after the local write has succeeded.
    ''' </summary>
    Public Sub writeErrorLog(ByRef originator As String, ByRef whichFunction As String, ByRef ex As System.Exception, Optional ByRef miscMessage1 As String = "", Optional ByRef miscMessage2 As String = "", Optional ByVal writeServer As Boolean = False) '//15JAN2010
        Dim sw As System.IO.StreamWriter
        Dim errorString As String
        Dim exceptionMessage As String

        Try
            If isLogInitialized = False Then
                Call initLogFile()
            End If

            ' A Nothing exception is accepted and logs an empty detail.
            If Not IsNothing(ex) Then
                exceptionMessage = ex.Message
                ' CR and LF are replaced separately so a multi-line message stays on one log line;
                ' a CRLF pair becomes <BR><BR>.
                exceptionMessage = exceptionMessage.Replace(Convert.ToChar(13), "<BR>")
                exceptionMessage = exceptionMessage.Replace(Convert.ToChar(10), "<BR>")
            Else
                exceptionMessage = ""
            End If

            errorString = "Error (" & Trim(VB.Format(Now, "hh:mm:ss tt")) & "): Originator: " & originator & "." & whichFunction & "(): Exception details: " & exceptionMessage & ". " & miscMessage1 & " " & miscMessage2 & ")"

            sw = New System.IO.StreamWriter(logfile, True)
            sw.WriteLine(errorString)
            sw.Flush()
            sw.Close()
            sw = Nothing

            If writeServer Then
                modMainForm.writeServerLog(errorString) 'Write error log to server log --20100331 
            End If

        Catch exp As Exception
            If isLogFileErrorPrompted = False Then
                MessageBox.Show("Error in writing the error log file !", "Advanced Trading System (.NET version)", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                isLogFileErrorPrompted = True
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Appends a line shaped like "Reject, Failed, dd-MM-yyyy hh:mm:ss tt,details" to the approval
    ''' log, then sends only the description, not the whole line, to the server log. It does not
    ''' initialize the approval log itself, so initApproveLogFile must already have set the path.
    ''' </summary>
    Public Sub writeApproveLog(ByVal isApprove As Boolean, ByVal isSuccessful As Boolean, ByRef description As String)
        Try
            Dim sw As System.IO.StreamWriter
            Dim approveLogString As String

            If isApprove Then
                approveLogString = "Approve, "
            Else
                approveLogString = "Reject, "
            End If

            If isSuccessful Then
                approveLogString = approveLogString & "Successful, "
            Else
                approveLogString = approveLogString & "Failed, "
            End If
            ' No space follows the comma before the description, unlike the earlier fields.
            approveLogString = approveLogString & VB.Format(Now, "dd-MM-yyyy hh:mm:ss tt") & "," & description

            sw = New System.IO.StreamWriter(approveLogFile, True)
            sw.WriteLine(approveLogString)
            sw.Flush()
            sw.Close()
            sw = Nothing
            modMainForm.writeServerLog(description) '//@15JAN2010
        Catch ex As Exception
            ' Unlike the event-log writers, this box is always shown. The failure is then written
            ' to the event log and the server log, and writeErrorLog catches its own errors, so
            ' nothing escapes this method.
            MessageBox.Show("Error in writing approve log!")
            writeErrorLog("modLogFile", "writeApproveLog", ex, "", "", True)
        End Try
    End Sub

    '----------------- End of Modules for normal log --------------------

End Module
