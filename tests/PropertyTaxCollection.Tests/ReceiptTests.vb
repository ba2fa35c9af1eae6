Imports System.Threading

Public Class ReceiptTests

    Private Shared Function PdfText(ByVal pdf As String) As String
        Dim start As New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(start)
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>
    ''' Prints on a background thread, so a message box from a failed print can't hold the test run,
    ''' then waits for the printer stand-in's PDF that holds the parcel number.
    ''' </summary>
    Private Shared Function PrintAndReadPdf(ByVal print As ThreadStart, ByVal parcel As String) As String
        Dim pdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Dim since As Date = Date.Now.AddSeconds(-1)
        Dim printer As New Thread(print) With {.IsBackground = True}
        printer.Start()
        Assert.True(printer.Join(60000), "printing did not finish")
        For attempt As Integer = 1 To 60
            If Directory.Exists(pdfFolder) Then
                For Each pdf As String In Directory.GetFiles(pdfFolder, "*.pdf")
                    If File.GetLastWriteTime(pdf) >= since Then
                        Dim text As String = PdfText(pdf)
                        If text.Contains(parcel) Then Return text
                    End If
                Next
            End If
            Thread.Sleep(500)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub ReceiptOfTheConfiguredTypeShowsParcelPayerAndAmount()
        OpenNewDatabase()
        ' Upper case: pdftotext reads a lower-case "ff" or "fi" back as one ligature character.
        Dim parcel As String = "RC-" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
        AddParcel(parcel, "R", "QUACKENBUSH", "ZELDA", 800)
        Execute("Update SystemSettings Set ReceiptType = 'D'")
        PropertyTaxCollection.modSettings.LoadServerSettings()
        PropertyTaxCollection.modMain.CreatePayment(parcel, "Zelda Quackenbush", "1001", 800, 1, 1, #12/20/2024#, #12/20/2024#, "N/A", "AB", 0, "", 0, "", False, "")

        Dim text As String = PrintAndReadPdf(Sub() PropertyTaxCollection.modReports.PrintReceipt(parcel), parcel)

        Assert.Contains("Zelda Quackenbush", text)
        Assert.Contains("800.00", text)
    End Sub

End Class
