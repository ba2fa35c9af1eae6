Imports ADODB
Imports System.Math


Module modSpecialCodesReport


    ''' <summary>
    ''' Fills the SpecialCodesReport scratch table with one row for each parcel and each non-empty
    ''' special assessment code. Each row holds the part of that parcel's net payments credited to
    ''' the code, and the summary or detail Crystal report is then printed from the table. Mode must
    ''' be ALL, BATCH, BATCHRANGE or DATERANGE. BatchNumber is read only for BATCH, From and sTo
    ''' only for the two range modes, and CodeChosen only narrows the detail report.
    ''' </summary>
    Public Sub SpecialCodesReport(ByVal Mode As String, ByVal BatchNumber As String, ByVal From As String, ByVal sTo As String, ByVal Detail As Boolean, Optional ByVal CodeChosen As String = "")
        Dim Progress As frmProgress
        Dim LocalRS As ADODB.Recordset
        Dim ReceiptsRS As ADODB.Recordset
        Dim SpecialCodesReportRS As ADODB.Recordset
        Dim Cmd As ADODB.Command
        Dim SpecialCode As String
        ' SQL is set only by the four Mode branches below, so those four values are the only ones
        ' that give the command a query to run.
        Dim SQL As String = String.Empty
        Dim PRC As Double
        Dim Reportx As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim Reporty As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim i As Integer

        '*** Name, TaxPaid, Misc1
        ReceiptsRS = New ADODB.Recordset
        SpecialCodesReportRS = New ADODB.Recordset

        'Clean out all records from SpecialCodesReportRS
        SpecialCodesReportRS = cnn.Execute("Delete From SpecialCodesReport;")

        i = 1
        PRC = 0

        ' Each branch builds the same select, grouping and ordering and differs only in its extra
        ' Where condition. The Group By lists every non-aggregated parcel column, so the join
        ' yields one row per parcel, with TaxPaid summing AmountPaid less RefundAmount less
        ' OtherAmount over all of its matching payments.
        If Mode = "ALL" Then
            SQL = "Select Sum(AmountPaid-RefundAmount-OtherAmount) as TaxPaid"
            SQL = SQL & ", Par.ParcelNumber as ParcelNumber,LastName, FirstName, PWMTax1,PWMTax2, "
            SQL = SQL & "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10, "
            SQL = SQL & "SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10, "
            SQL = SQL & "SpecialAssessmentDesc1,SpecialAssessmentDesc2,SpecialAssessmentDesc3,SpecialAssessmentDesc4,SpecialAssessmentDesc5,SpecialAssessmentDesc6,SpecialAssessmentDesc7,SpecialAssessmentDesc8,SpecialAssessmentDesc9,SpecialAssessmentDesc10 "
            ' ALL has no filter: every parcel with at least one payment appears, and parcels
            ' without payments drop out of the join.
            SQL = SQL & "From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber "
            SQL = SQL & "Group By Par.ParcelNumber,LastName, FirstName,  PWMTax1, PWMTax2, "
            SQL = SQL & "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10, "
            SQL = SQL & "SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10, "
            SQL = SQL & "SpecialAssessmentDesc1,SpecialAssessmentDesc2,SpecialAssessmentDesc3,SpecialAssessmentDesc4,SpecialAssessmentDesc5,SpecialAssessmentDesc6,SpecialAssessmentDesc7,SpecialAssessmentDesc8,SpecialAssessmentDesc9,SpecialAssessmentDesc10 "
            SQL = SQL & "Order By Par.ParcelNumber;"

        ElseIf Mode = "BATCH" Then
            SQL = "Select Sum(AmountPaid-RefundAmount-OtherAmount) as TaxPaid"
            SQL = SQL & ", Par.ParcelNumber as ParcelNumber,LastName, FirstName, PWMTax1,PWMTax2, "
            SQL = SQL & "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10, "
            SQL = SQL & "SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10, "
            SQL = SQL & "SpecialAssessmentDesc1,SpecialAssessmentDesc2,SpecialAssessmentDesc3,SpecialAssessmentDesc4,SpecialAssessmentDesc5,SpecialAssessmentDesc6,SpecialAssessmentDesc7,SpecialAssessmentDesc8,SpecialAssessmentDesc9,SpecialAssessmentDesc10 "
            ' The single ? is filled by the one BatchNumber parameter appended in the Select Case
            ' below.
            SQL = SQL & "From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and BatchNumber = ? "
            SQL = SQL & "Group By Par.ParcelNumber,LastName, FirstName,  PWMTax1, PWMTax2, "
            SQL = SQL & "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10, "
            SQL = SQL & "SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10, "
            SQL = SQL & "SpecialAssessmentDesc1,SpecialAssessmentDesc2,SpecialAssessmentDesc3,SpecialAssessmentDesc4,SpecialAssessmentDesc5,SpecialAssessmentDesc6,SpecialAssessmentDesc7,SpecialAssessmentDesc8,SpecialAssessmentDesc9,SpecialAssessmentDesc10 "
            SQL = SQL & "Order By Par.ParcelNumber;"

        ElseIf Mode = "BATCHRANGE" Then
            SQL = "Select Sum(AmountPaid-RefundAmount-OtherAmount) as TaxPaid"
            SQL = SQL & ", Par.ParcelNumber as ParcelNumber,LastName, FirstName, PWMTax1,PWMTax2, "
            SQL = SQL & "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10, "
            SQL = SQL & "SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10, "
            SQL = SQL & "SpecialAssessmentDesc1,SpecialAssessmentDesc2,SpecialAssessmentDesc3,SpecialAssessmentDesc4,SpecialAssessmentDesc5,SpecialAssessmentDesc6,SpecialAssessmentDesc7,SpecialAssessmentDesc8,SpecialAssessmentDesc9,SpecialAssessmentDesc10 "
            ' Both ends are inclusive, so a range of 5 to 5 returns the same rows as BATCH with 5.
            ' The first ? receives From and the second receives sTo.
            SQL = SQL & "From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and " & _
                        "BatchNumber >= ? and BatchNumber <= ? "
            SQL = SQL & "Group By Par.ParcelNumber,LastName, FirstName,  PWMTax1, PWMTax2, "
            SQL = SQL & "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10, "
            SQL = SQL & "SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10, "
            SQL = SQL & "SpecialAssessmentDesc1,SpecialAssessmentDesc2,SpecialAssessmentDesc3,SpecialAssessmentDesc4,SpecialAssessmentDesc5,SpecialAssessmentDesc6,SpecialAssessmentDesc7,SpecialAssessmentDesc8,SpecialAssessmentDesc9,SpecialAssessmentDesc10 "
            SQL = SQL & "Order By Par.ParcelNumber;"

        ElseIf Mode = "DATERANGE" Then
            SQL = "Select Sum(AmountPaid-RefundAmount-OtherAmount) as TaxPaid"
            SQL = SQL & ", Par.ParcelNumber as ParcelNumber ,LastName, FirstName,  PWMTax1,PWMTax2, "
            SQL = SQL & "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10, "
            SQL = SQL & "SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10, "
            SQL = SQL & "SpecialAssessmentDesc1,SpecialAssessmentDesc2,SpecialAssessmentDesc3,SpecialAssessmentDesc4,SpecialAssessmentDesc5,SpecialAssessmentDesc6,SpecialAssessmentDesc7,SpecialAssessmentDesc8,SpecialAssessmentDesc9,SpecialAssessmentDesc10 "
            ' Both ends are inclusive. CDate of a date-only string gives midnight, so a
            ' ReceiptDate stored with a later time on the sTo day falls outside the range.
            SQL = SQL & "From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and " & _
                        "ReceiptDate >= ? and ReceiptDate <= ? "
            SQL = SQL & "Group By Par.ParcelNumber, LastName, FirstName, PWMTax1, PWMTax2, "
            SQL = SQL & "SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10, "
            SQL = SQL & "SpecialAssessmentCode1,SpecialAssessmentCode2,SpecialAssessmentCode3,SpecialAssessmentCode4,SpecialAssessmentCode5,SpecialAssessmentCode6,SpecialAssessmentCode7,SpecialAssessmentCode8,SpecialAssessmentCode9,SpecialAssessmentCode10, "
            SQL = SQL & "SpecialAssessmentDesc1,SpecialAssessmentDesc2,SpecialAssessmentDesc3,SpecialAssessmentDesc4,SpecialAssessmentDesc5,SpecialAssessmentDesc6,SpecialAssessmentDesc7,SpecialAssessmentDesc8,SpecialAssessmentDesc9,SpecialAssessmentDesc10 "
            SQL = SQL & "Order By Par.ParcelNumber;"

        End If


        ' ADO binds the ? markers by position, not by the parameter names, so the Append order
        ' below must match the order of the markers in SQL. ALL has no markers and appends
        ' nothing.
        Cmd = New ADODB.Command
        Cmd.ActiveConnection = cnn
        Cmd.CommandText = SQL
        Select Case Mode
            Case "BATCH"
                ' CDbl throws on text that is not a number, so a non-numeric BatchNumber stops the
                ' report here, after the table has already been emptied.
                Cmd.Parameters.Append(Cmd.CreateParameter("BatchNumber", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, CDbl(BatchNumber)))
            Case "BATCHRANGE"
                Cmd.Parameters.Append(Cmd.CreateParameter("BatchFrom", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, CDbl(From)))
                Cmd.Parameters.Append(Cmd.CreateParameter("BatchTo", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, CDbl(sTo)))
            Case "DATERANGE"
                ' CDate likewise throws on text that does not parse as a date, which leaves the
                ' table emptied but unfilled.
                Cmd.Parameters.Append(Cmd.CreateParameter("DateFrom", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, CDate(From)))
                Cmd.Parameters.Append(Cmd.CreateParameter("DateTo", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, CDate(sTo)))
        End Select
        ' The rows come back ordered by ParcelNumber, so report rows are inserted parcel by
        ' parcel.
        ReceiptsRS = Cmd.Execute()
        Progress = New frmProgress
        Progress.Show()
        ' The maximum comes from RecordCount on the result, and the loop below raises Value by one
        ' per parcel row.
        Progress.ProgressBar1.Maximum = RecordCount(ReceiptsRS)

        ' The condition 1=2 is never true, so this opens an empty but updatable recordset with the
        ' table's columns. AddNew and Update can then append rows without first reading the table.
        SpecialCodesReportRS.Open("Select * From SpecialCodesReport Where 1=2;", cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        ' Each result row is one parcel. Its ten code slots are walked in order, and each slot
        ' that has a code produces its own report row, so one parcel can yield up to ten rows.
        While Not ReceiptsRS.EOF
            Progress.ProgressBar1.Value = Progress.ProgressBar1.Value + 1
            i = 1
            ' i restarts at 1 for every parcel, and the slot number also picks the field suffix;
            ' for example, i = 3 reads SpecialAssessmentCode3 and SpecialAssessmentDesc3.
            Do Until i > 10
                '* Get the SpecialCode
                SpecialCode = NoNull(ReceiptsRS.Fields("SpecialAssessmentCode" & i).Value, ChrW(0))

                ' A slot whose code comes back empty is skipped and gives no row. Its tax still
                ' counts in the deductions GetTaxPaidOnThisSpecial makes for later slots.
                If Not SpecialCode = "" Then
                    ' The share is computed from the whole current row, so it must be taken before
                    ' MoveNext. PRC holds only this slot's amount and is overwritten on each pass.
                    PRC = GetTaxPaidOnThisSpecial(ReceiptsRS, i)
                    SpecialCodesReportRS.AddNew()
                    SpecialCodesReportRS.Fields("SpecialCode").Value = ReceiptsRS.Fields("SpecialAssessmentCode" & i).Value
                    SpecialCodesReportRS.Fields("SpecialDesc").Value = ReceiptsRS.Fields("SpecialAssessmentDesc" & i).Value
                    ' Trim strips only the outer spaces, so a parcel with LastName "Smith" and an
                    ' empty FirstName is stored as "Smith," with the comma kept.
                    SpecialCodesReportRS.Fields("Name").Value = Trim(ReceiptsRS.Fields("LastName").Value & ", " & _
                                   ReceiptsRS.Fields("FirstName").Value)
                    SpecialCodesReportRS.Fields("ParcelNumber").Value = ReceiptsRS.Fields("ParcelNumber").Value
                    SpecialCodesReportRS.Fields("TaxPaid").Value = PRC
                    ' Misc1 records the filter that was used, for the report to show. ALL matches
                    ' no case here and leaves Misc1 unset.
                    Select Case Mode
                        Case "BATCHRANGE"
                            SpecialCodesReportRS.Fields("Misc1").Value = "Batch: " & From & " to " & sTo
                        Case "DATERANGE"
                            SpecialCodesReportRS.Fields("Misc1").Value = "From: " & From & " to " & sTo
                        Case "BATCH"
                            SpecialCodesReportRS.Fields("Misc1").Value = "Batch: " & BatchNumber
                    End Select
                    ' With optimistic (non-batch) locking, Update writes each row as it is added,
                    ' so rows written before an error stay in the table.
                    SpecialCodesReportRS.Update()
                End If
                i += 1
            Loop
            ReceiptsRS.MoveNext()
        End While
        ' Both recordsets are closed before a report is opened, so the report reads rows already
        ' saved to the table.
        SpecialCodesReportRS.Close()
        ReceiptsRS.Close()


        '** Now search the table for the records
        LocalRS = New ADODB.Recordset
        SQL = "Select * From SpecialCodesReport Where 1=2;"
        LocalRS = cnn.Execute(SQL)
        LocalRS.Close()

        Progress.Close()

        ' Only the detail layout applies CodeChosen; the summary layout always covers every code
        ' in the table.
        If Detail = True Then
            '*** Now Open the report
            Reporty = CreateReport("SpecialAssessmentCodesPaidDetail.rpt")
            If CodeChosen <> "" Then
                ' The doubled braces are literal braces in String.Format, giving a formula like
                ' {SpecialCodesReport.SpecialCode} = 'AB'. CodeChosen is placed between the single
                ' quotes exactly as passed.
                Reporty.RecordSelectionFormula = String.Format("{{SpecialCodesReport.SpecialCode}} = '{0}'", CodeChosen)
            End If
            PrintReport(Reporty)
        Else
            '*** Now Open the report
            Reportx = CreateReport("SpecialAssessmentCodesPaid.rpt")
            PrintReport(Reportx)
        End If
        CodeChosen = ""

    End Sub

    ''' <summary>
    ''' The MFL/FCL (woodland tax) counterpart of SpecialCodesReport, with the same modes and
    ''' arguments: fills SpecialCodesReport with the part of each parcel's payments that went to each
    ''' of its woodland codes, PWMTax1 first and then PWMTax2 (the order in which
    ''' GetTaxPaidOnThisSpecial and SpecialMFLFCLCalcLoop count them), then prints
    ''' MFLFCLCodesPaid.rpt, or MFLFCLCodesPaidDetail.rpt when Detail is True.
    ''' </summary>
    Public Sub MFLFCLCodesReport(ByVal Mode As String, ByVal BatchNumber As String, ByVal From As String, ByVal sTo As String, ByVal Detail As Boolean, Optional ByVal CodeChosen As String = "")
        Dim ReceiptsRS As ADODB.Recordset
        Dim ReportRS As New ADODB.Recordset
        Dim Cmd As New ADODB.Command
        Dim SQL As String
        Dim Misc1 As String = ""
        Dim TaxLeft As Double, PWMTax As Double
        Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim i As Integer

        ' Empties the same scratch table that SpecialCodesReport fills, so any special-code rows
        ' there are replaced by PWM code rows.
        cnn.Execute("Delete From SpecialCodesReport;")

        ' Only the two PWM code slots are selected. As in SpecialCodesReport, TaxPaid nets refunds
        ' and other amounts out of the payments summed per parcel.
        SQL = "Select Sum(AmountPaid-RefundAmount-OtherAmount) as TaxPaid, Par.ParcelNumber as ParcelNumber, LastName, FirstName, " & _
              "PWMCode1, PWMDesc1, PWMTax1, PWMCode2, PWMDesc2, PWMTax2 From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber "
        Cmd.ActiveConnection = cnn
        ' Each case adds its Where clause, its parameters and its Misc1 text together, which keeps
        ' the ? markers and the appended parameters in the same order. Any Mode not listed here,
        ' such as ALL, adds no filter, so every paid parcel is reported and Misc1 stays empty.
        Select Case Mode
            Case "BATCH"
                SQL = SQL & "and BatchNumber = ? "
                Cmd.Parameters.Append(Cmd.CreateParameter("BatchNumber", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, CDbl(BatchNumber)))
                Misc1 = "Batch: " & BatchNumber
            Case "BATCHRANGE"
                SQL = SQL & "and BatchNumber >= ? and BatchNumber <= ? "
                Cmd.Parameters.Append(Cmd.CreateParameter("BatchFrom", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, CDbl(From)))
                Cmd.Parameters.Append(Cmd.CreateParameter("BatchTo", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, CDbl(sTo)))
                Misc1 = "Batch: " & From & " to " & sTo
            Case "DATERANGE"
                SQL = SQL & "and ReceiptDate >= ? and ReceiptDate <= ? "
                Cmd.Parameters.Append(Cmd.CreateParameter("DateFrom", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, CDate(From)))
                Cmd.Parameters.Append(Cmd.CreateParameter("DateTo", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, 0, CDate(sTo)))
                Misc1 = "From: " & From & " to " & sTo
        End Select
        ' Group By and Order By are appended after the optional filter, which is why each filter
        ' text above ends with a space.
        Cmd.CommandText = SQL & "Group By Par.ParcelNumber, LastName, FirstName, PWMCode1, PWMDesc1, PWMTax1, PWMCode2, PWMDesc2, PWMTax2 Order By Par.ParcelNumber;"
        ReceiptsRS = Cmd.Execute()

        ' The condition can never be true, so the recordset holds no rows and serves only to
        ' append new ones.
        ReportRS.Open("Select * From SpecialCodesReport Where 1=2;", cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        While Not ReceiptsRS.EOF
            ' TaxLeft starts as the parcel's net payment rounded to cents and shrinks as each slot
            ' takes its tax.
            TaxLeft = Math.Round(CDbl(NoNull(ReceiptsRS.Fields("TaxPaid").Value, "N"c)), 2)
            ' Slot 1 is paid before slot 2. For example, with 150.00 paid, PWMTax1 100.00 and
            ' PWMTax2 80.00, slot 1 gets 100.00, TaxLeft drops to 50.00, and slot 2 gets 50.00.
            ' With only 60.00 paid, slot 1 gets 60.00 and slot 2 gets 0, because TaxLeft is
            ' already -40.00.
            For i = 1 To 2
                PWMTax = Math.Round(CDbl(NoNull(ReceiptsRS.Fields("PWMTax" & i).Value, "N"c)), 2)
                ' A blank code gives no row, but TaxLeft is still reduced by that slot's tax
                ' further down. So a slot-1 tax without a code still uses up part of the payment
                ' before slot 2.
                If Trim(NoNull(ReceiptsRS.Fields("PWMCode" & i).Value)) <> "" Then
                    ReportRS.AddNew()
                    ' The code is stored trimmed, so a CodeChosen filter on the detail report has
                    ' to match the trimmed text.
                    ReportRS.Fields("SpecialCode").Value = Trim(ReceiptsRS.Fields("PWMCode" & i).Value)
                    ReportRS.Fields("SpecialDesc").Value = ReceiptsRS.Fields("PWMDesc" & i).Value
                    ReportRS.Fields("Name").Value = Trim(ReceiptsRS.Fields("LastName").Value & ", " & ReceiptsRS.Fields("FirstName").Value)
                    ReportRS.Fields("ParcelNumber").Value = ReceiptsRS.Fields("ParcelNumber").Value
                    ' What is left of the payment pays this code, up to its tax and never below zero.
                    ReportRS.Fields("TaxPaid").Value = Math.Max(0, Math.Min(TaxLeft, PWMTax))
                    If Misc1 <> "" Then ReportRS.Fields("Misc1").Value = Misc1
                    ReportRS.Update()
                End If
                ' Rounding again after the subtraction keeps floating-point remainders such as
                ' 49.999999 from carrying into the next slot's comparison.
                TaxLeft = Math.Round(TaxLeft - PWMTax, 2)
            Next
            ReceiptsRS.MoveNext()
        End While
        ReportRS.Close()
        ReceiptsRS.Close()

        ' Unlike SpecialCodesReport there is no progress form, and both layouts go through the
        ' single PrintReport call below.
        If Detail Then
            Report = CreateReport("MFLFCLCodesPaidDetail.rpt")
            ' This is the same record selection as in the special-code detail report: doubled
            ' braces become literal ones, and CodeChosen is quoted exactly as passed.
            If CodeChosen <> "" Then Report.RecordSelectionFormula = String.Format("{{SpecialCodesReport.SpecialCode}} = '{0}'", CodeChosen)
        Else
            Report = CreateReport("MFLFCLCodesPaid.rpt")
        End If
        PrintReport(Report)

    End Sub

    ''' <summary>
    ''' Returns how much of a parcel's net payment (the TaxPaid column) is credited to special
    ''' assessment slot SpecialField. Taxes are paid in a fixed order: PWMTax1, PWMTax2, then
    ''' SpecialAssessmentTax1 up to the slot before SpecialField. Whatever remains pays this slot up
    ''' to its own tax, and a remainder of zero or less gives 0. rs must sit on the parcel's row; it
    ''' is only read, never moved.
    ''' </summary>
    Private Function GetTaxPaidOnThisSpecial(ByRef rs As ADODB.Recordset, ByVal SpecialField As Integer) As Double
        Dim TaxPaid As Double
        Dim SpecialTax As Double
        ' On EOF the function returns 0 here. For a SpecialField outside 1 to 10 no case matches,
        ' and the zero-initialised SpecialTax is returned.
        GetTaxPaidOnThisSpecial = 0

        If rs.EOF Then Exit Function

        ' TaxPaid and each remainder are rounded to two places before comparing. This way a
        ' remainder a hair below the tax after floating-point subtraction still counts as paying
        ' it in full.
        TaxPaid = Math.Round(rs.Fields("TaxPaid").Value, 2)

        ' Each case repeats the same three-way rule with one more earlier tax subtracted. For
        ' example, with TaxPaid 500.00, PWMTax1 100.00, PWMTax2 0, and SpecialAssessmentTax1 to 3
        ' of 300.00, 250.00 and 40.00: slot 1 has 400.00 left and gets its full 300.00, slot 2 has
        ' 100.00 left and gets 100.00, and slot 3 has -150.00 left and gets 0.
        Select Case SpecialField
            Case 1
                ' The remainder after both PWM taxes covers this slot's whole tax, so the full tax
                ' is credited.
                If Math.Round(TaxPaid - CDbl(rs.Fields("PWMTax1").Value) - CDbl(rs.Fields("PWMTax2").Value), 2) >= Math.Round(rs.Fields("SpecialAssessmentTax1").Value, 2) Then
                    SpecialTax = Math.Round(CDbl(rs.Fields("SpecialAssessmentTax1").Value), 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round(TaxPaid - CDbl(rs.Fields("PWMTax1").Value) - CDbl(rs.Fields("PWMTax2").Value), 2) > 0 Then
                    SpecialTax = Math.Round(TaxPaid - CDbl(rs.Fields("PWMTax1").Value) - CDbl(rs.Fields("PWMTax2").Value), 2)
                Else
                    SpecialTax = 0
                End If
            ' Earlier slots are subtracted at their full tax, not at what was credited to them, so
            ' once the remainder goes negative every later slot gets 0.
            Case 2
                ' The same remainder expression appears in both tests and in the result. Changing
                ' the deduction order means changing all three copies in every case.
                If Math.Round(TaxPaid - CDbl(rs.Fields("PWMTax1").Value) - CDbl(rs.Fields("PWMTax2").Value) - _
                        CDbl(rs.Fields("SpecialAssessmentTax1").Value), 2) >= Math.Round(CDbl(rs.Fields("SpecialAssessmentTax2").Value), 2) Then
                    SpecialTax = Math.Round(CDbl(rs.Fields("SpecialAssessmentTax2").Value), 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round(TaxPaid - CDbl(rs.Fields("PWMTax1").Value) - CDbl(rs.Fields("PWMTax2").Value) - _
                        CDbl(rs.Fields("SpecialAssessmentTax1").Value), 2) > 0 Then
                    SpecialTax = Math.Round((TaxPaid - CDbl(rs.Fields("PWMTax1").Value) - CDbl(rs.Fields("PWMTax2").Value) - _
                        CDbl(rs.Fields("SpecialAssessmentTax1").Value)), 2)
                Else
                    SpecialTax = 0
                End If
            ' Cases 3 to 10 use the field values directly in the arithmetic and leave the numeric
            ' conversion to late binding, whereas cases 1 and 2 call CDbl.
            Case 3
                If Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value), 2) >= Math.Round(rs.Fields("SpecialAssessmentTax3").Value, 2) Then
                    SpecialTax = Math.Round(rs.Fields("SpecialAssessmentTax3").Value, 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value), 2) > 0 Then
                    SpecialTax = Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value), 2)
                Else
                    SpecialTax = 0
                End If
            Case 4
                If Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value), 2) >= Math.Round(rs.Fields("SpecialAssessmentTax4").Value, 2) Then
                    SpecialTax = Math.Round(rs.Fields("SpecialAssessmentTax4").Value, 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value), 2) > 0 Then
                    SpecialTax = Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value), 2)
                Else
                    SpecialTax = 0
                End If
            Case 5
                If Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value), 2) >= Math.Round(rs.Fields("SpecialAssessmentTax5").Value, 2) Then
                    SpecialTax = Math.Round(rs.Fields("SpecialAssessmentTax5").Value, 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value), 2) > 0 Then
                    SpecialTax = Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value), 2)
                Else
                    SpecialTax = 0
                End If
            Case 6
                If Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                        rs.Fields("SpecialAssessmentTax5").Value), 2) >= Math.Round(rs.Fields("SpecialAssessmentTax6").Value, 2) Then
                    SpecialTax = Math.Round(rs.Fields("SpecialAssessmentTax6").Value, 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                        rs.Fields("SpecialAssessmentTax5").Value), 2) > 0 Then
                    SpecialTax = Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                        rs.Fields("SpecialAssessmentTax5").Value), 2)
                Else
                    SpecialTax = 0
                End If
            Case 7
                If Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                        rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value), 2) >= Math.Round(rs.Fields("SpecialAssessmentTax7").Value, 2) Then
                    SpecialTax = Math.Round(rs.Fields("SpecialAssessmentTax7").Value, 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                        rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value), 2) > 0 Then
                    SpecialTax = Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                        rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value), 2)
                Else
                    SpecialTax = 0
                End If
            Case 8
                If Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                        rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value - _
                        rs.Fields("SpecialAssessmentTax7").Value), 2) >= Math.Round(rs.Fields("SpecialAssessmentTax8").Value, 2) Then
                    SpecialTax = Math.Round(rs.Fields("SpecialAssessmentTax8").Value, 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                        rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value - _
                        rs.Fields("SpecialAssessmentTax7").Value), 2) > 0 Then
                    SpecialTax = Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                        rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                        rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                        rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value - _
                        rs.Fields("SpecialAssessmentTax7").Value), 2)
                Else
                    SpecialTax = 0
                End If
            Case 9
                If Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                    rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                    rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                    rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value - _
                    rs.Fields("SpecialAssessmentTax7").Value - rs.Fields("SpecialAssessmentTax8").Value), 2) >= Math.Round(rs.Fields("SpecialAssessmentTax9").Value, 2) Then
                    SpecialTax = Math.Round(rs.Fields("SpecialAssessmentTax9").Value, 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                    rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                    rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                    rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value - _
                    rs.Fields("SpecialAssessmentTax7").Value - rs.Fields("SpecialAssessmentTax8").Value), 2) > 0 Then
                    SpecialTax = Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                    rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                    rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                    rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value - _
                    rs.Fields("SpecialAssessmentTax7").Value - rs.Fields("SpecialAssessmentTax8").Value), 2)
                Else
                    SpecialTax = 0
                End If
            ' Slot 10 subtracts all nine earlier special taxes, and no slot follows it.
            Case 10
                If Math.Round(TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                    rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                    rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                    rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value - _
                    rs.Fields("SpecialAssessmentTax7").Value - rs.Fields("SpecialAssessmentTax8").Value - _
                    rs.Fields("SpecialAssessmentTax9").Value, 2) >= Math.Round(rs.Fields("SpecialAssessmentTax10").Value, 2) Then
                    SpecialTax = Math.Round(rs.Fields("SpecialAssessmentTax10").Value, 2)
                    '*** Put if not the one paying have it bring under
                ElseIf Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                    rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                    rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                    rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value - _
                    rs.Fields("SpecialAssessmentTax7").Value - rs.Fields("SpecialAssessmentTax8").Value - _
                    rs.Fields("SpecialAssessmentTax9").Value), 2) > 0 Then
                    SpecialTax = Math.Round((TaxPaid - rs.Fields("PWMTax1").Value - rs.Fields("PWMTax2").Value - _
                    rs.Fields("SpecialAssessmentTax1").Value - rs.Fields("SpecialAssessmentTax2").Value - _
                    rs.Fields("SpecialAssessmentTax3").Value - rs.Fields("SpecialAssessmentTax4").Value - _
                    rs.Fields("SpecialAssessmentTax5").Value - rs.Fields("SpecialAssessmentTax6").Value - _
                    rs.Fields("SpecialAssessmentTax7").Value - rs.Fields("SpecialAssessmentTax8").Value - _
                    rs.Fields("SpecialAssessmentTax9").Value), 2)
                Else
                    SpecialTax = 0
                End If
        End Select
        ' SpecialCodesReport calls this only for slots with a non-empty code and stores the figure
        ' directly in the TaxPaid column of the report row.
        Return SpecialTax

    End Function
End Module
