Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Module modReceipts

    ''' <summary>
    ''' Attached before the receipt's own handler under Mono, whose printer page draws text in points
    ''' whatever the PageUnit: the receipts' 1/100 inch layout is then drawn in points scaled by 0.72,
    ''' so every position is as on Windows and the text comes out at 72% of its size.
    ''' </summary>
    Private Sub MonoPrinterUnits(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        ev.Graphics.PageUnit = GraphicsUnit.Point
        ev.Graphics.ScaleTransform(0.72F, 0.72F)
    End Sub

    ''' <summary>
    ''' Letterhead paper: receipt A's layout moved down 1.25 inch (125 hundredths) to clear the
    ''' printed letterhead.
    ''' </summary>
    Private Sub ReceiptE(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        ev.Graphics.TranslateTransform(0, 125)
        ReceiptA(sender, ev)
    End Sub

    ''' <summary>
    ''' Receipt A twice on one page, the second copy on the lower half.
    ''' </summary>
    Private Sub ReceiptF(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        ReceiptA(sender, ev)
        ev.Graphics.TranslateTransform(0, ev.PageBounds.Height \ 2)
        ReceiptA(sender, ev)
    End Sub

    ''' <summary>
    ''' Receipt B three times on one page, each copy a third of the page below the one before.
    ''' </summary>
    Private Sub ReceiptG(ByVal sender As Object, ByVal ev As PrintPageEventArgs)
        For intCopy As Integer = 1 To 3
            ReceiptB(sender, ev)
            ev.Graphics.TranslateTransform(0, ev.PageBounds.Height \ 3)
        Next
    End Sub

End Module
