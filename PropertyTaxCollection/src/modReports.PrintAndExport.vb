' Sends Crystal Reports and DevExpress reports either to a preview or straight to a printer, and
' exports Crystal reports to PDF, Word or Excel files. CreateReport loads a report file from the
' configured reports folder and binds its tables to the configured database through
' SetReportDatabase. The Crystal PrintReport overloads rebind the database before choosing between
' preview and printing, so reports built elsewhere also reach the right data. Direct printing uses
' the saved printer name unless the setting is "Default". The three export methods share one
' sequence: ask for a file, set disk destination and format options on the report, export, then
' optionally open the file; any exception is shown in a message box and is not raised further.
Partial Module modReports
    Public Enum PrintAction
        Print
        PDF
        Word
        Excel
    End Enum

    Public Sub PrintDirect(ByVal Report As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        ' "Default" is a sentinel value: it leaves the printer already set in the report's print
        ' options, and any other value is taken as a printer name.
        If My.Settings.ThePrinter <> "Default" Then
            Report.PrintOptions.PrinterName = My.Settings.ThePrinter
        End If

        ' Prints one collated copy, and a start and end page of 0 means all pages.
        Report.PrintToPrinter(1, True, 0, 0)
    End Sub
    Public Sub PrintDirect(ByVal Report As DevExpress.XtraReports.UI.XtraReport)
        If My.Settings.ThePrinter <> "Default" Then
            Report.Print(My.Settings.ThePrinter)
        Else
            Report.Print()
        End If
    End Sub
    Public Function CreateReport(ByVal FileName As String) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim Report As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' TrimEnd drops a trailing separator so the join adds exactly one backslash, e.g.
        ' "C:\Reports\" and "Bill.rpt" give "C:\Reports\Bill.rpt".
        Report.Load(LocalSettings.ReportsPath.TrimEnd(CChar(System.IO.Path.DirectorySeparatorChar)) & "\" & FileName)
        SetReportDatabase(Report)

        Return Report
    End Function
    Public Sub PrintReport(ByVal Report As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        ' This repeats the binding done in CreateReport, so a report passed in from anywhere else
        ' is still pointed at LocalSettings.DatabasePath before output.
        SetReportDatabase(Report)

        If LocalSettings.PreviewReports Then
            PrintPreview(Report)
        Else
            PrintDirect(Report)
        End If
    End Sub
    Public Sub PrintReport(ByVal Report As DevExpress.XtraReports.UI.XtraReport)
        If LocalSettings.PreviewReports Then
            PrintPreview(Report)
        Else
            PrintDirect(Report)
        End If
    End Sub
    ''' <summary>
    ''' This overload takes the preview choice from the caller and ignores
    ''' LocalSettings.PreviewReports.
    ''' </summary>
    Public Sub PrintReport(ByVal Report As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal Preview As Boolean)
        SetReportDatabase(Report)

        If Preview Then
            PrintPreview(Report)
        Else
            PrintDirect(Report)
        End If
    End Sub
    Public Sub SetReportDatabase(ByVal Report As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        For Each oTable As CrystalDecisions.CrystalReports.Engine.Table In Report.Database.Tables
            ' A fresh TableLogOnInfo is used for each table, so only DatabaseName is set and the
            ' other connection fields keep their defaults.
            Dim tableLogonInfo As New CrystalDecisions.Shared.TableLogOnInfo

            tableLogonInfo.ConnectionInfo.DatabaseName = LocalSettings.DatabasePath
            oTable.ApplyLogOnInfo(tableLogonInfo)
        Next
    End Sub

    ''' <summary>
    ''' Nothing happens if the dialog is cancelled, and Open only matters once the export has
    ''' written the file.
    ''' </summary>
    Public Sub ExportToPdf(ByVal Report As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal Open As Boolean)
        Try
            Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog()

            saveFileDialog1.Filter = "PDF|*.pdf"

            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim crDiskFileDestinationOptions As CrystalDecisions.Shared.DiskFileDestinationOptions = New CrystalDecisions.Shared.DiskFileDestinationOptions()
                ' Format options are left at their defaults, so the whole report is exported.
                Dim crFormatTypeOptions As CrystalDecisions.Shared.PdfRtfWordFormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions()

                crDiskFileDestinationOptions.DiskFileName = saveFileDialog1.FileName

                With Report.ExportOptions
                    .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                    .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                    ' These settings stay on the report after the export, so a later Export call
                    ' on the same report reuses them unless they are reset.
                    .DestinationOptions = crDiskFileDestinationOptions
                    .FormatOptions = crFormatTypeOptions
                End With

                Report.Export()

                If Open Then
                    Dim objProc As New Process

                    objProc.StartInfo.FileName = saveFileDialog1.FileName
                    ' Starting a process with the document path opens the file in the program
                    ' associated with its extension.
                    objProc.Start()
                End If
            End If
        Catch ex As Exception
            ' ex.ToString includes the stack trace, so the user sees the full error text rather
            ' than only the message.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same steps as ExportToPdf, but with the WordForWindows format and a .doc filter.
    ''' </summary>
    Public Sub ExportToWord(ByVal Report As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal Open As Boolean)
        Try
            Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog()

            saveFileDialog1.Filter = "Word Document|*.doc"

            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim crDiskFileDestinationOptions As CrystalDecisions.Shared.DiskFileDestinationOptions = New CrystalDecisions.Shared.DiskFileDestinationOptions()
                Dim crFormatTypeOptions As CrystalDecisions.Shared.PdfRtfWordFormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions()

                crDiskFileDestinationOptions.DiskFileName = saveFileDialog1.FileName

                With Report.ExportOptions
                    .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                    .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                    .DestinationOptions = crDiskFileDestinationOptions
                    .FormatOptions = crFormatTypeOptions
                End With

                Report.Export()

                If Open Then
                    Dim objProc As New Process

                    objProc.StartInfo.FileName = saveFileDialog1.FileName
                    objProc.Start()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same steps as ExportToPdf, but uses ExcelFormatOptions in place of the
    ''' PDF/RTF/Word options and a .xls filter.
    ''' </summary>
    Public Sub ExportToExcel(ByVal Report As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal Open As Boolean)
        Try
            Dim saveFileDialog1 As SaveFileDialog = New SaveFileDialog()

            saveFileDialog1.Filter = "Excel Spreadsheet|*.xls"

            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim crDiskFileDestinationOptions As CrystalDecisions.Shared.DiskFileDestinationOptions = New CrystalDecisions.Shared.DiskFileDestinationOptions()
                Dim crFormatTypeOptions As CrystalDecisions.Shared.ExcelFormatOptions = New CrystalDecisions.Shared.ExcelFormatOptions()

                crDiskFileDestinationOptions.DiskFileName = saveFileDialog1.FileName

                With Report.ExportOptions
                    .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                    .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.Excel
                    .DestinationOptions = crDiskFileDestinationOptions
                    .FormatOptions = crFormatTypeOptions
                End With

                Report.Export()

                If Open Then
                    Dim objProc As New Process

                    objProc.StartInfo.FileName = saveFileDialog1.FileName
                    objProc.Start()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Module
