' Splits each parcel's recorded payment between MFLFCL levies and special assessments for reports,
' and shows finished reports for preview. SpecialMFLFCLCalcLoop walks a recordset of parcel rows,
' each carrying a TaxPaid total plus levy columns PWMTax1-2 and SpecialAssessmentTax1-10. It
' spends each payment on those columns in that fixed order, adding the result to two running
' totals owned by the caller. For each row it also calls GetTaxAlreadyPaidOnThisParcel, which
' queries the shared connection cnn for the net amount paid on that parcel before the report's
' batch or date. The PrintPreview overloads show a Crystal report in frmReports, or show a
' DevExpress report after FillParameters sets its municipality text.
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports DevExpress.XtraReports.UI

Imports PropertyTaxCollection.modMain

Partial Module modReports

    ''' <summary>
    ''' Adds to MFLFCLpaid and SpecialPaid without resetting them, so the caller must start them at
    ''' zero. The recordset is read from its current row to EOF. Mode, BatchNumber, From, sTo and
    ''' PorR are passed unchanged to GetTaxAlreadyPaidOnThisParcel for each row.
    ''' </summary>
    Public Sub SpecialMFLFCLCalcLoop(ByRef rs As ADODB.Recordset, ByRef MFLFCLpaid As Double, ByRef SpecialPaid As Double, ByVal Mode As String, ByVal BatchNumber As String, ByVal From As String, ByVal sTo As String, ByVal PorR As String)
        Dim frmC As New frmProgress
        Dim MFLFCLbal As Double = 0
        Dim TaxAlreadyPaidOnThisParcel As Double = 0
        Dim SpecialAss As Double = 0
        Dim SpecialBal As Double = 0
        ' The form is shown before the Try, and the Finally block closes and disposes it even when
        ' a field read or the per-row query throws.
        frmC.Show()
        Try
        ' The bar's maximum is the record count, and the loop advances it by exactly one step per
        ' row.
        frmC.ProgressBar1.Maximum = CustumFunctions.RecordCount(rs)
        While rs.EOF = False
            frmC.ProgressBar1.Value += 1
            ' Runs one parameterized query per row against the shared connection, so the cost
            ' grows with the number of parcels in rs.
            TaxAlreadyPaidOnThisParcel = Math.Round(GetTaxAlreadyPaidOnThisParcel(rs.Fields("ParcelNumber").Value, Mode, BatchNumber, From, sTo, PorR), 2)
            ' MFLFCLbal starts as the row's payment, and each levy is subtracted in turn, so it
            ' always holds the part of the payment not yet allocated.
            MFLFCLbal = Math.Round(rs.Fields("TaxPaid").Value, 2)
            MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("PWMTax1").Value, 2)
            ' Worked example: TaxPaid 150, PWMTax1 100, PWMTax2 80. After PWMTax1 the balance is
            ' 50, so 100 is added. After PWMTax2 it is -30, so -30 + 80 = 50 is added. That makes
            ' 150 in total, and the special assessments get nothing. Once the balance reaches zero
            ' or below, the later columns are not read.
            If MFLFCLbal <= 0 Then
                ' Balance plus levy equals what remained before this levy, so only the partial
                ' amount is counted. A negative TaxPaid of -10 against a levy of 100 adds -10.
                MFLFCLpaid = Math.Round(MFLFCLpaid + MFLFCLbal + rs.Fields("PWMTax1").Value, 2)
            Else
                MFLFCLpaid = Math.Round(MFLFCLpaid + rs.Fields("PWMTax1").Value, 2)
                MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("PWMTax2").Value, 2)
                If MFLFCLbal <= 0 Then
                    MFLFCLpaid = Math.Round(MFLFCLpaid + MFLFCLbal + rs.Fields("PWMTax2").Value, 2)
                Else
                    MFLFCLpaid = Math.Round(MFLFCLpaid + rs.Fields("PWMTax2").Value, 2)
                    ' From here the remaining payment goes to SpecialPaid instead, using the same
                    ' rule for SpecialAssessmentTax1 through SpecialAssessmentTax10 in order.
                    MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax1").Value, 2)
                    If MFLFCLbal <= 0 Then
                        SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax1").Value, 2)
                    Else
                        SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax1").Value, 2)
                        MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax2").Value, 2)
                        If MFLFCLbal <= 0 Then
                            SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax2").Value, 2)
                        Else
                            SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax2").Value, 2)
                            MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax3").Value, 2)
                            If MFLFCLbal <= 0 Then
                                SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax3").Value, 2)
                            Else
                                SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax3").Value, 2)
                                MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax4").Value, 2)
                                If MFLFCLbal <= 0 Then
                                    SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax4").Value, 2)
                                Else
                                    SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax4").Value, 2)
                                    MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax5").Value, 2)
                                    If MFLFCLbal <= 0 Then
                                        SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax5").Value, 2)
                                    Else
                                        SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax5").Value, 2)
                                        MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax6").Value, 2)
                                        If MFLFCLbal <= 0 Then
                                            SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax6").Value, 2)
                                        Else
                                            SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax6").Value, 2)
                                            MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax7").Value, 2)
                                            If MFLFCLbal <= 0 Then
                                                SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax7").Value, 2)
                                            Else
                                                SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax7").Value, 2)
                                                MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax8").Value, 2)
                                                If MFLFCLbal <= 0 Then
                                                    SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax8").Value, 2)
                                                Else
                                                    SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax8").Value, 2)
                                                    MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax9").Value, 2)
                                                    If MFLFCLbal <= 0 Then
                                                        SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax9").Value, 2)
                                                    Else
                                                        SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax9").Value, 2)
                                                        MFLFCLbal = Math.Round(MFLFCLbal - rs.Fields("SpecialAssessmentTax10").Value, 2)
                                                        If MFLFCLbal <= 0 Then
                                                            SpecialPaid = Math.Round(SpecialPaid + MFLFCLbal + rs.Fields("SpecialAssessmentTax10").Value, 2)
                                                        Else
                                                            ' Whatever remains after SpecialAssessmentTax10 is
                                                            ' not added to either total.
                                                            SpecialPaid = Math.Round(SpecialPaid + rs.Fields("SpecialAssessmentTax10").Value, 2)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            SpecialPaid = Math.Round(SpecialPaid, 2)
            ' Advancing at the end of the body is what lets the loop reach EOF. Without it, the
            ' same row would be processed forever.
            rs.MoveNext()
        End While
        Finally
            frmC.Close()
            frmC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the net amount (AmountPaid minus RefundAmount minus OtherAmount) paid on one parcel
    ''' before a cutoff. Only payments whose PetType is 'N/A' are counted, and only when the
    ''' parcel's PR matches PorR. Mode picks the cutoff: BATCH uses BatchNumber, BATCHRANGE uses
    ''' From as a batch number, and DATERANGE uses From as a receipt date.
    ''' </summary>
    Public Function GetTaxAlreadyPaidOnThisParcel(ByVal ParcelNumber As String, ByVal Mode As String, ByVal BatchNumber As String, ByVal From As String, ByVal sTo As String, ByVal PorR As String) As Double
        Dim rs As Recordset
        Dim sql As String = String.Empty
        Dim cmd As New ADODB.Command
        ' ADO binds ? placeholders by position. These two parameters must therefore be appended
        ' first, matching ParcelNumber = ? and PR = ?, with the mode-specific cutoff appended
        ' third.
        cmd.Parameters.Append(cmd.CreateParameter("ParcelNumber", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, ParcelNumber))
        cmd.Parameters.Append(cmd.CreateParameter("PorR", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, PorR))
        Select Case Mode
            Case "BATCH"
                ' Grouping on the parcel and its levy columns lets those columns appear beside the
                ' sum. Only TaxPaid is read back.
                sql = "Select Sum(Pay.AmountPaid - Pay.RefundAmount - Pay.OtherAmount) as TaxPaid, Par.ParcelNumber as ParcelNumber, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 "
                sql = sql & "From Payments Pay, Parcels Par "
                sql = sql & "Where Par.ParcelNumber = ? and Pay.ParcelNumber = Par.ParcelNumber and Par.PR = ? and Pay.PetType = 'N/A' and Pay.BatchNumber < ? "
                sql = sql & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
                ' Payments in the given batch itself are excluded because the comparison is
                ' strictly less than. CDbl throws if BatchNumber is not numeric.
                cmd.Parameters.Append(cmd.CreateParameter("BatchNumber", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , CDbl(BatchNumber)))
            Case "BATCHRANGE"
                sql = "Select Sum(Pay.AmountPaid - Pay.RefundAmount - Pay.OtherAmount) as TaxPaid, Par.ParcelNumber as ParcelNumber, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 "
                sql = sql & "From Payments Pay, Parcels Par "
                sql = sql & "Where Par.ParcelNumber = ? and Pay.ParcelNumber = Par.ParcelNumber and Par.PR = ? and Pay.PetType = 'N/A' and Pay.BatchNumber < ? "
                sql = sql & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
                ' Same query as BATCH, but the cutoff is the start batch From, so only payments
                ' made before the range are counted.
                cmd.Parameters.Append(cmd.CreateParameter("FromBatch", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , CDbl(From)))
            Case "DATERANGE"
                sql = "Select Sum(Pay.AmountPaid - Pay.RefundAmount - Pay.OtherAmount) as TaxPaid, Par.ParcelNumber as ParcelNumber, PWMTax1, PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10 "
                sql = sql & "From Payments Pay, Parcels Par "
                sql = sql & "Where Par.ParcelNumber = ? and Pay.ParcelNumber = Par.ParcelNumber and Par.PR = ? and Pay.PetType = 'N/A' and Pay.ReceiptDate < ? "
                sql = sql & "Group By Par.ParcelNumber, Par.PWMTax1, Par.PWMTax2, SpecialAssessmentTax1, SpecialAssessmentTax2, SpecialAssessmentTax3, SpecialAssessmentTax4, SpecialAssessmentTax5, SpecialAssessmentTax6, SpecialAssessmentTax7, SpecialAssessmentTax8, SpecialAssessmentTax9, SpecialAssessmentTax10;"
                ' Compares ReceiptDate strictly before From. CDate parses From with the current
                ' culture and throws if it is not a date.
                cmd.Parameters.Append(cmd.CreateParameter("FromDate", DataTypeEnum.adDate, ParameterDirectionEnum.adParamInput, , CDate(From)))
        End Select
        cmd.ActiveConnection = cnn
        cmd.CommandText = sql
        rs = cmd.Execute()
        Try
            ' A parcel with no qualifying payments produces no row and is reported as 0.
            If rs.EOF = False Then
                Return rs.Fields("TaxPaid").Value
            Else
                Return 0
            End If
        Finally
            ' The Finally closes the recordset after the value has been read, on both return
            ' paths.
            rs.Close()
        End Try
    End Function

    ''' <summary>
    ''' Shows the Crystal report modally, so the call returns only after the preview window is
    ''' closed.
    ''' </summary>
    Public Sub PrintPreview(ByVal Report As CrystalDecisions.CrystalReports.Engine.ReportDocument)
        Dim frmR As New frmReports
        With frmR
            .Report = Report
            .ShowDialog()
        End With
    End Sub

    Public Sub PrintPreview(ByVal Report As XtraReport)
        ' Parameters are filled before prompting is switched off, so the preview opens with these
        ' values and never asks the user for them.
        FillParameters(Report)
        Report.RequestParameters = False
        Report.ShowPreviewDialog()
    End Sub
    ''' <summary>
    ''' Sets every parameter named Municipality to "Municipality, County", built from
    ''' MunicipalitySettings, for example "Town, County". Other parameters keep their existing
    ''' values.
    ''' </summary>
    Public Sub FillParameters(ByVal Report As XtraReport)
        For Each Param As DevExpress.XtraReports.Parameters.Parameter In Report.Parameters
            If Param.Name = "Municipality" Then Param.Value = String.Format("{0}, {1}", MunicipalitySettings.Municipality, MunicipalitySettings.County)
        Next
    End Sub
End Module
