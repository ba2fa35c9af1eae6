''' <summary>
''' Shows one parcel's tax record in editable text boxes and writes the edited values back to the
''' same Parcels row. On load, LoadParcel reads the row whose ParcelNumber equals the shared
''' gcParcelToProcess value and fills every box. OK asks for two confirmations before Save reopens
''' that row for editing and copies each box back into its column. Both methods build the same query
''' from gcParcelToProcess, so that value must not change while the form is open, and the shared
''' connection cnn must already be open.
''' </summary>
Public Class frmEditParcels

    Private Sub frmEditParcels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the boxes before the form is first shown, so the user never sees or saves empty
        ' fields.
        LoadParcel()
    End Sub

    ''' <summary>
    ''' Opens the matching row and copies each column into its control as text, reading only the
    ''' first row the query returns.
    ''' </summary>
    Private Sub LoadParcel()
        Dim rs As New ADODB.Recordset
        Dim szSQL As String

        ' Single quotes in the parcel number are doubled so it stays one SQL string literal, e.g.
        ' 01'A becomes '01''A'.
        szSQL = "Select * From Parcels Where ParcelNumber = '" & Replace(gcParcelToProcess, "'", "''") & "';"
        ' If no row matches, ADO raises an error when the first field is read at end of file, so
        ' the form never finishes loading.
        rs = cnn.Execute(szSQL)

        With Me
            ' SAVE PARCEL/BILL NUMBERS
            .lblParcelNumber.Text = CStr(rs.Fields("ParcelNumber").Value)
            .lblBillNumber.Text = CStr(rs.Fields("BillNumber").Value)

            ' CStr throws on a DBNull value, so each column read here needs a non-null value for
            ' the load to finish.
            .txtBalanceDue.Text = CStr(rs.Fields("BalanceDue").Value)
            .txtTaxAmount.Text = CStr(rs.Fields("TaxAmount").Value)
            .txtLotteryCreditCalculated.Text = CStr(rs.Fields("LotteryCreditCalculated").Value)
            .txtLotteryCreditClaimed.Text = CStr(rs.Fields("LotteryCreditClaimed").Value)
            .txtFirstInstallment.Text = CStr(rs.Fields("FirstPayment").Value)
            .txtSecondInstallment.Text = CStr(rs.Fields("SecondPayment").Value)
            .txtThirdInstallment.Text = CStr(rs.Fields("ThirdPayment").Value)
            .txtEFMV.Text = CStr(rs.Fields("EFMV").Value)

            .txtPWMCode1.Text = CStr(rs.Fields("PWMCode1").Value)
            .txtPWMCode2.Text = CStr(rs.Fields("PWMCode2").Value)
            .txtPWMTax1.Text = CStr(rs.Fields("PWMTax1").Value)
            .txtPWMTax2.Text = CStr(rs.Fields("PWMTax2").Value)
            .txtPWMDesc1.Text = CStr(rs.Fields("PWMDesc1").Value)
            .txtPWMDesc2.Text = CStr(rs.Fields("PWMDesc2").Value)

            ' The ten special assessment slots are filled by number, with code, tax and
            ' description for slot N read from columns ending in N.
            .txtSpecialCode1.Text = CStr(rs.Fields("SpecialAssessmentCode1").Value)
            .txtSpecialCode2.Text = CStr(rs.Fields("SpecialAssessmentCode2").Value)
            .txtSpecialCode3.Text = CStr(rs.Fields("SpecialAssessmentCode3").Value)
            .txtSpecialCode4.Text = CStr(rs.Fields("SpecialAssessmentCode4").Value)
            .txtSpecialCode5.Text = CStr(rs.Fields("SpecialAssessmentCode5").Value)
            .txtSpecialCode6.Text = CStr(rs.Fields("SpecialAssessmentCode6").Value)
            .txtSpecialCode7.Text = CStr(rs.Fields("SpecialAssessmentCode7").Value)
            .txtSpecialCode8.Text = CStr(rs.Fields("SpecialAssessmentCode8").Value)
            .txtSpecialCode9.Text = CStr(rs.Fields("SpecialAssessmentCode9").Value)
            .txtSpecialCode10.Text = CStr(rs.Fields("SpecialAssessmentCode10").Value)

            .txtSpecialTax1.Text = CStr(rs.Fields("SpecialAssessmentTax1").Value)
            .txtSpecialTax2.Text = CStr(rs.Fields("SpecialAssessmentTax2").Value)
            .txtSpecialTax3.Text = CStr(rs.Fields("SpecialAssessmentTax3").Value)
            .txtSpecialTax4.Text = CStr(rs.Fields("SpecialAssessmentTax4").Value)
            .txtSpecialTax5.Text = CStr(rs.Fields("SpecialAssessmentTax5").Value)
            .txtSpecialTax6.Text = CStr(rs.Fields("SpecialAssessmentTax6").Value)
            .txtSpecialTax7.Text = CStr(rs.Fields("SpecialAssessmentTax7").Value)
            .txtSpecialTax8.Text = CStr(rs.Fields("SpecialAssessmentTax8").Value)
            .txtSpecialTax9.Text = CStr(rs.Fields("SpecialAssessmentTax9").Value)
            .txtSpecialTax10.Text = CStr(rs.Fields("SpecialAssessmentTax10").Value)

            .txtSpecialDesc1.Text = CStr(rs.Fields("SpecialAssessmentDesc1").Value)
            .txtSpecialDesc2.Text = CStr(rs.Fields("SpecialAssessmentDesc2").Value)
            .txtSpecialDesc3.Text = CStr(rs.Fields("SpecialAssessmentDesc3").Value)
            .txtSpecialDesc4.Text = CStr(rs.Fields("SpecialAssessmentDesc4").Value)
            .txtSpecialDesc5.Text = CStr(rs.Fields("SpecialAssessmentDesc5").Value)
            .txtSpecialDesc6.Text = CStr(rs.Fields("SpecialAssessmentDesc6").Value)
            .txtSpecialDesc7.Text = CStr(rs.Fields("SpecialAssessmentDesc7").Value)
            .txtSpecialDesc8.Text = CStr(rs.Fields("SpecialAssessmentDesc8").Value)
            .txtSpecialDesc9.Text = CStr(rs.Fields("SpecialAssessmentDesc9").Value)
            .txtSpecialDesc10.Text = CStr(rs.Fields("SpecialAssessmentDesc10").Value)


        End With

        ' The recordset is closed only after every field has been read, because the values are
        ' taken straight from it.
        rs.Close()
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Save runs only if the user answers Yes to both prompts; a No at either one leaves the
    ''' database and the form untouched.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        gnRetVal = MsgBox("ARE YOU SURE YOU WANT TO CONTINUE?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Property Tax Collection")
        If gnRetVal = MsgBoxResult.Yes Then
            ' The second prompt overwrites gnRetVal, so only this answer decides whether Save is
            ' called.
            gnRetVal = MsgBox("ARE YOU REALLY REALLY SURE YOU WANT TO CONTINUE?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Property Tax Collection")
            If gnRetVal = MsgBoxResult.Yes Then
                Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the boxes back to the row that LoadParcel showed and then closes the form.
    ''' </summary>
    Private Sub Save()
        Dim rs As New ADODB.Recordset
        Dim szSQL As String

        ' Uses the same quote doubling and filter as LoadParcel, so it finds the row that was
        ' displayed.
        szSQL = "Select * From Parcels Where ParcelNumber = '" & Replace(gcParcelToProcess, "'", "''") & "';"
        ' An optimistic lock on a dynamic cursor lets the row be edited and then saved with
        ' Update.
        rs.Open(szSQL, cnn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Try

        With Me
            ' Each box's text is assigned as a string and ADO converts it to the column's type;
            ' text that can't be converted raises an error before Update runs.
            rs.Fields("BalanceDue").Value = .txtBalanceDue.Text
            rs.Fields("TaxAmount").Value = .txtTaxAmount.Text
            rs.Fields("LotteryCreditCalculated").Value = .txtLotteryCreditCalculated.Text
            rs.Fields("LotteryCreditClaimed").Value = .txtLotteryCreditClaimed.Text

            rs.Fields("FirstPayment").Value = .txtFirstInstallment.Text
            rs.Fields("SecondPayment").Value = .txtSecondInstallment.Text
            rs.Fields("ThirdPayment").Value = .txtThirdInstallment.Text

            rs.Fields("EFMV").Value = .txtEFMV.Text

            rs.Fields("PWMCode1").Value = .txtPWMCode1.Text
            rs.Fields("PWMCode2").Value = .txtPWMCode2.Text

            rs.Fields("PWMTax1").Value = .txtPWMTax1.Text
            rs.Fields("PWMTax2").Value = .txtPWMTax2.Text

            rs.Fields("PWMDesc1").Value = .txtPWMDesc1.Text
            rs.Fields("PWMDesc2").Value = .txtPWMDesc2.Text

            rs.Fields("SpecialAssessmentCode1").Value = .txtSpecialCode1.Text
            rs.Fields("SpecialAssessmentCode2").Value = .txtSpecialCode2.Text
            rs.Fields("SpecialAssessmentCode3").Value = .txtSpecialCode3.Text
            rs.Fields("SpecialAssessmentCode4").Value = .txtSpecialCode4.Text
            rs.Fields("SpecialAssessmentCode5").Value = .txtSpecialCode5.Text
            rs.Fields("SpecialAssessmentCode6").Value = .txtSpecialCode6.Text
            rs.Fields("SpecialAssessmentCode7").Value = .txtSpecialCode7.Text
            rs.Fields("SpecialAssessmentCode8").Value = .txtSpecialCode8.Text
            rs.Fields("SpecialAssessmentCode9").Value = .txtSpecialCode9.Text
            rs.Fields("SpecialAssessmentCode10").Value = .txtSpecialCode10.Text

            rs.Fields("SpecialAssessmentTax1").Value = .txtSpecialTax1.Text
            rs.Fields("SpecialAssessmentTax2").Value = .txtSpecialTax2.Text
            rs.Fields("SpecialAssessmentTax3").Value = .txtSpecialTax3.Text
            rs.Fields("SpecialAssessmentTax4").Value = .txtSpecialTax4.Text
            rs.Fields("SpecialAssessmentTax5").Value = .txtSpecialTax5.Text
            rs.Fields("SpecialAssessmentTax6").Value = .txtSpecialTax6.Text
            rs.Fields("SpecialAssessmentTax7").Value = .txtSpecialTax7.Text
            rs.Fields("SpecialAssessmentTax8").Value = .txtSpecialTax8.Text
            rs.Fields("SpecialAssessmentTax9").Value = .txtSpecialTax9.Text
            rs.Fields("SpecialAssessmentTax10").Value = .txtSpecialTax10.Text

            rs.Fields("SpecialAssessmentDesc1").Value = .txtSpecialDesc1.Text
            rs.Fields("SpecialAssessmentDesc2").Value = .txtSpecialDesc2.Text
            rs.Fields("SpecialAssessmentDesc3").Value = .txtSpecialDesc3.Text
            rs.Fields("SpecialAssessmentDesc4").Value = .txtSpecialDesc4.Text
            rs.Fields("SpecialAssessmentDesc5").Value = .txtSpecialDesc5.Text
            rs.Fields("SpecialAssessmentDesc6").Value = .txtSpecialDesc6.Text
            rs.Fields("SpecialAssessmentDesc7").Value = .txtSpecialDesc7.Text
            rs.Fields("SpecialAssessmentDesc8").Value = .txtSpecialDesc8.Text
            rs.Fields("SpecialAssessmentDesc9").Value = .txtSpecialDesc9.Text
            rs.Fields("SpecialAssessmentDesc10").Value = .txtSpecialDesc10.Text
        End With

        ' Only this call commits the edits, and all columns are written in one update.
        rs.Update()
        Finally
            ' Runs on success and on error, so the recordset is closed whichever path is taken.
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then
                ' A pending edit means an assignment or Update failed; cancelling it throws away
                ' the partial changes before the close.
                If rs.EditMode <> ADODB.EditModeEnum.adEditNone Then rs.CancelUpdate()
                rs.Close()
            End If
            rs = Nothing
        End Try
        ' Reached only when no error was raised, so on a failed save the form stays open with the
        ' user's entries still in the boxes.
        Me.Close()
    End Sub
End Class
