Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

''' <summary>
''' Prints the chosen order lists of one market (printInitiator LOCAL_FUTURES or
''' FOREIGN_FUTURES). With no printer installed the pages are shown in a print preview.
''' </summary>
Public Class frmPrint
    Inherits System.Windows.Forms.Form

    Private Shared _form As frmPrint

    ''' <summary>
    ''' Returns the one open instance. On reuse the old callback is cleared, so callers set
    ''' whenThisFormClose and printInitiator after each call.
    ''' </summary>
    Public Shared Function getInstance() As frmPrint
        If IsNothing(_form) Then
            _form = New frmPrint
        Else
            _form.whenThisFormClose = Nothing
        End If
        Return _form
    End Function

    Public Delegate Sub onFormPrintClose(ByVal printFrom As String)
    Public whenThisFormClose As onFormPrintClose
    Public printInitiator As String

    Private WithEvents printDoc As New PrintDocument
    ' The report lines, built when printing starts; lineIndex is the next one to print.
    Dim lines As List(Of String)
    Dim lineIndex As Integer
    Const LINE_FORMAT As String = "{0,-10} {1,-12} {2,-10} {3,8} {4,10} {5,-20} {6,-12} {7}"

    Private Sub frmPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not IsNothing(Me.Owner) Then
                Me.Top = Owner.Top + 300
                Me.Left = Owner.Left
            End If
            Me.Text = langString(910) & " - " & If(printInitiator = printFromForeignFutures, langString(900), langString(924))
            chkPending.Text = langString(911)
            chkOutstanding.Text = langString(912)
            chkDone.Text = langString(913)
            btnPrint.Text = langString(910)
            btnClose.Text = langString(238)
        Catch ex As Exception
            writeErrorLog("frmPrint", "frmPrint_Load", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If PrinterSettings.InstalledPrinters.Count = 0 Then
                showPreview()
            Else
                printDoc.Print()
            End If
        Catch ex As Exception
            writeErrorLog("frmPrint", "btnPrint_Click", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' PrintPreviewDialog needs a printer too, so with none the pages are drawn on bitmaps of a
    ''' Letter page with 1-inch margins (PrintDocument's defaults, in hundredths of an inch) and
    ''' shown one below the other in a scrolling window.
    ''' </summary>
    Private Sub showPreview()
        buildLines()
        Using preview As New Form
            preview.Text = Me.Text
            preview.AutoScroll = True
            preview.Size = New Size(900, 700)
            Dim y As Integer = 0
            Do
                Dim page As New Bitmap(850, 1100)
                Using g As Graphics = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    drawPage(g, New Rectangle(100, 100, 650, 900))
                End Using
                preview.Controls.Add(New PictureBox With {.Image = page, .Size = page.Size, .Location = New Point(0, y)})
                y += page.Height + 8
            Loop While lineIndex < lines.Count
            preview.ShowDialog(Me)
            For Each pageBox As PictureBox In preview.Controls
                pageBox.Image.Dispose()
            Next
        End Using
    End Sub

    Private Sub printDoc_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles printDoc.BeginPrint
        buildLines()
    End Sub

    Private Sub buildLines()
        Try
            Dim futuresType As String = If(printInitiator = printFromForeignFutures, Order.FUTURESTYPE_FOREIGN_FUTURES, Order.FUTURESTYPE_LOCAL_FUTURES)
            lines = New List(Of String)
            lineIndex = 0
            lines.Add(Me.Text & "    " & Format(Now, "dd-MM-yyyy HH:mm:ss"))
            lines.Add("")
            addOrderLines(chkPending, futuresType, Order.PENDING)
            addOrderLines(chkOutstanding, futuresType, Order.OUTSTANDING)
            addOrderLines(chkDone, futuresType, Order.DONE)
        Catch ex As Exception
            writeErrorLog("frmPrint", "buildLines", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' A done order shows its filled quantity, executed price and time, as the done grid does.
    ''' </summary>
    Private Sub addOrderLines(ByVal chk As CheckBox, ByVal futuresType As String, ByVal collectionType As Integer)
        If Not chk.Checked Then Exit Sub
        Dim done As Boolean = (collectionType = Order.DONE)
        lines.Add(chk.Text)
        lines.Add(String.Format(LINE_FORMAT, langString(551), langString(545), langString(548), langString(189), langString(546), langString(909), langString(552), langString(914)))
        For i As Integer = 1 To CInt(Order.getCollectionCount(futuresType, collectionType))
            Dim odr As Order = Order.getOrderFromCollections(futuresType, i, collectionType)
            If Not IsNothing(odr) Then
                With odr
                    lines.Add(String.Format(LINE_FORMAT, .accountNo, .contractCode, If(.buy = 1, langString(44), langString(45)), _
                        If(done AndAlso .partialQuantity > 0, .partialQuantity, .orderQuantity), If(done AndAlso .executedPrice <> 0, .executedPrice, .price), _
                        If(done AndAlso .executedTime <> "", .executedTime, .orderTime), .orderNo, .status))
                End With
            End If
        Next
        lines.Add("")
    End Sub

    Private Sub printDoc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles printDoc.PrintPage
        Try
            drawPage(e.Graphics, e.MarginBounds)
            e.HasMorePages = lineIndex < lines.Count
        Catch ex As Exception
            writeErrorLog("frmPrint", "printDoc_PrintPage", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the lines from lineIndex on as long as they fit inside bounds.
    ''' </summary>
    Private Sub drawPage(ByVal g As Graphics, ByVal bounds As Rectangle)
        Using f As New Font("Courier New", 9)
            Dim lineHeight As Single = f.GetHeight(g)
            Dim y As Single = bounds.Top
            While lineIndex < lines.Count AndAlso y + lineHeight <= bounds.Bottom
                g.DrawString(lines(lineIndex), f, Brushes.Black, bounds.Left, y)
                y += lineHeight
                lineIndex += 1
            End While
        End Using
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmPrint_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            _form = Nothing
            printDoc.Dispose()
            If Not IsNothing(whenThisFormClose) Then whenThisFormClose.Invoke(printInitiator)
        Catch ex As Exception
            writeErrorLog("frmPrint", "frmPrint_Closed", ex, "", "", False)
        End Try
    End Sub

End Class
