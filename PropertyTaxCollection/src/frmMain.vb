' The main search-and-select screen for tax collection: a search option plus the text in
' txtSearchData decide the SQL that SearchForParcels builds, Search runs it on the shared
' connection cnn, and LoadDataToGrid fills lstParcels with one row per record. GetSelectedItems
' copies the ParcelNumber tags of the selected rows into lstSelectedItems and enables the action
' buttons according to that count and glPreviousYearMode, so it must run after any change to the
' selection. btnView and btnProcess pass the chosen parcels to frmProcess one at a time through
' shared globals such as gcParcelToProcess and gcParcelXofY. The menus import county files, open
' the database and setup dialogs, and then refresh the list by searching again.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Manual Selection of Option Search Buttons... Select Seach Text"

    ''' <summary>
    ''' This handler and the other option handlers below move focus to the search box and select its
    ''' text, so the next keystrokes replace the previous search term.
    ''' </summary>
    Private Sub optBillNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBillNumber.CheckedChanged
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub optLastName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLastName.CheckedChanged
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub optParcelNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optParcelNumber.CheckedChanged
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub optPhysicalAddress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPhysicalAddress.CheckedChanged
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Close()
    End Sub


#End Region

#Region "Options Selection Menu"

    ''' <summary>
    ''' The connection is set up again only when the database dialog returns OK; on cancel nothing
    ''' here touches it.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        Dim frmDBChoose As New frmDBSetup

        If frmDBChoose.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SetupAndOpenConnection()
        End If

    End Sub

    Private Sub mnuSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetup.Click
        Dim oSetup As New frmSetup

        oSetup.ShowDialog()
        ' Mono raises no Activated when a dialog closes; this shows or hides the auto transfer item.
        frmMain_Activated(Me, EventArgs.Empty)

        ' Only on OK are the saved defaults applied again; a SearchDefault or ExportDefault string
        ' that matches no Case, including a difference in case, leaves the current radio buttons
        ' unchanged.
        If oSetup.DialogResult = Windows.Forms.DialogResult.OK Then
            'adds default export option
            Select Case LocalSettings.SearchDefault
                Case "ParcelNumber"
                    optParcelNumber.Checked = True
                Case "BillNumber"
                    optBillNumber.Checked = True
                Case "LastName"
                    optLastName.Checked = True
                Case "PhysicalAddress"
                    optPhysicalAddress.Checked = True
                Case "CheckNumber"
                    optCheckNumber.Checked = True
                Case "AmountPaid"
                    optAmountPaid.Checked = True
            End Select

            ' These radio buttons belong to the setup dialog instance, not to this form, and are
            ' set from the saved ExportDefault text.
            Select Case LocalSettings.ExportDefault
                Case "Export Last Batch"
                    oSetup.rdoExportLastBatch.Checked = True
                Case "Export All Batches"
                    oSetup.rdoExportAllBatches.Checked = True
                Case "Export Range of Batches"
                    oSetup.rdoExportRangeBatches.Checked = True
            End Select
            'work around to make title refresh
            Me.Text = String.Format("Property Tax Collection: {0}, {1}  ({2})", _
                                     MunicipalitySettings.Municipality, _
                                     MunicipalitySettings.County, _
                                     Me.GetType.Assembly.GetName.Version.ToString)

        End If

    End Sub

    ''' <summary>
    ''' Only the first line of the file is checked, because the Exit Function inside the loop leaves
    ''' after one pass. The file passes if ParseString's field 1 is "P" or "R", so a first field of
    ''' "R" passes and a first field of "X" shows the message and fails. An empty file never enters
    ''' the loop and returns the default False with no message.
    ''' </summary>
    Private Function ValidateCountyData(ByVal gcImportFile As String) As Boolean
        Try
            ' File number 1 is fixed; if it is already open, FileOpen throws and the Catch reports
            ' the file as not valid.
            FileOpen(1, gcImportFile, OpenMode.Input, OpenAccess.Read)
            Do Until EOF(1)
                Dim PR As String
                Dim gstrlineinput As String = LineInput(1)
                PR = CustumFunctions.ParseString(gstrlineinput, 1)
                If PR = "P" Or PR = "R" Then
                    ValidateCountyData = True
                Else
                    MsgBox("The file you tried to import is not valid, please select the correct file", MsgBoxStyle.Critical, "Property Tax Collection")
                    ValidateCountyData = False
                End If
                Exit Function
            Loop
        Catch ex As Exception
            MsgBox("The file you tried to import is not valid, please select the correct file", MsgBoxStyle.Critical, "Property Tax Collection")
            ValidateCountyData = False
        Finally
            ' Runs on every path, including a failed FileOpen, so file number 1 is released before
            ' returning.
            FileClose(1)
        End Try
    End Function


    Private Sub mnuImportDataFromCounty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportDataFromCounty.Click
        Dim fError As Boolean
        ' Marks this as a county import in the shared global before the chooser is shown;
        ' gcImportFile is then read from the global once the dialog returns OK.
        gcImportCountyOrThirdParty = "COUNTY"
        With New frmChooseImportFile

            .ShowDialog()
            If .DialogResult = Windows.Forms.DialogResult.OK Then

                Cursor = Cursors.WaitCursor

                'needed if statement to check that user did not try to upload zipped 3rdParty.zip file
                If UCase(Microsoft.VisualBasic.Right(gcImportFile, 3)) = "ZIP" Then
                    MsgBox("Zip files can not be imported, please unzip.", MsgBoxStyle.OkOnly, "Property Tax Collection")
                    Cursor = Cursors.Default
                    Exit Sub
                ElseIf UCase(Microsoft.VisualBasic.Right(gcImportFile, 12)) = "3RDPARTY.DAT" Or UCase(Microsoft.VisualBasic.Right(gcImportFile, 11)) = "MUNIPMT.DAT" Then
                    MsgBox("Error :  3RDPARTY.DAT AND MUNIPMT.DAT Files can not imported", MsgBoxStyle.OkOnly, "Property Tax Collection")
                    Cursor = Cursors.Default
                    ' These early exits skip clearing the lists and the search refresh at the end
                    ' of the method.
                    Exit Sub
                    'county
                Else
                    ' Despite its name, fError is True when the file is valid; only then is
                    ' CountyImport called, with False here and with True from the append menu.
                    fError = ValidateCountyData(gcImportFile)
                    If fError = True Then
                        CountyImport(gcImportFile, False)
                    End If
                End If

                ' Both lists are cleared even when validation failed, so no stale parcel numbers
                ' remain after an import attempt.
                lstParcels.Items.Clear()
                lstSelectedItems.Items.Clear()
                Cursor = Cursors.Default

            End If
        End With

        ' Runs even when the chooser was cancelled, repeating the current search against the
        ' database.
        SearchForParcels()
        txtSearchData.Select()
        txtSearchData.SelectAll()

    End Sub

    ''' <summary>
    ''' Same flow as the replacing import, except that CountyImport gets True and the 3RDPARTY.DAT
    ''' and MUNIPMT.DAT names are not refused here.
    ''' </summary>
    Private Sub mnuImportAndAppendCountyData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportAndAppendCountyData.Click
        Dim fError As Boolean
        gcImportCountyOrThirdParty = "COUNTY"
        With New frmChooseImportFile

            .ShowDialog()
            If .DialogResult = Windows.Forms.DialogResult.OK Then

                Cursor = Cursors.WaitCursor
                'needed if statement to check that user did not try to upload zipped 3rdParty.zip file
                If UCase(Microsoft.VisualBasic.Right(gcImportFile, 3)) = "ZIP" Then
                    MsgBox("Zip files can not be imported, please unzip", MsgBoxStyle.OkOnly, "Property Tax Collection")
                    Cursor = Cursors.Default
                    Exit Sub
                    'county
                Else
                    fError = ValidateCountyData(gcImportFile)
                    If fError = True Then
                        CountyImport(gcImportFile, True)
                    End If
                End If

                lstParcels.Items.Clear()
                lstSelectedItems.Items.Clear()
                Cursor = Cursors.Default

            End If
        End With

        SearchForParcels()
        txtSearchData.Select()
        txtSearchData.SelectAll()

    End Sub

    Private Sub mnuVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVersion.Click
        Dim frmAbout As New frmAbout

        frmAbout.ShowDialog()

        ' Brings the selection count label and button states back in line after the dialog closes.
        GetSelectedItems()

    End Sub

#End Region

#Region "Main Form Load Event"

    ''' <summary>
    ''' Order matters: the title, the update check, the default search option, the email settings
    ''' that decide the menu's visibility, then DisplayBatch and focus on the search box.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Version number
        Me.Text = String.Format("Property Tax Collection: {0}, {1}  ({2})", _
                                MunicipalitySettings.Municipality, _
                                MunicipalitySettings.County, _
                                Me.GetType.Assembly.GetName.Version.ToString)

        'Checking for updates.
        If My.Settings.CheckForUpdates Then
            Try
                ' The trailing separator is trimmed from BaseDirectory so the format does not
                ' produce a doubled separator before updater.exe. If the start fails, a message is
                ' shown and loading continues.
                System.Diagnostics.Process.Start(String.Format("{0}\updater.exe",
                                                                System.AppDomain.CurrentDomain.BaseDirectory.TrimEnd(System.IO.Path.DirectorySeparatorChar)),
                                                                "/checknow -minuseractions")
            Catch ex As Exception
                MessageBox.Show(String.Format("Error checking for updates...{0}{1}{2}", vbCrLf, vbCrLf, ex.Message),
                                "Error",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            End Try
        End If


        ' An empty or unknown SearchDefault leaves the options as they are.
        Select Case LocalSettings.SearchDefault
            Case "ParcelNumber"
                optParcelNumber.Checked = True
            Case "BillNumber"
                optBillNumber.Checked = True
            Case "LastName"
                optLastName.Checked = True
            Case "PhysicalAddress"
                optPhysicalAddress.Checked = True
            Case "CheckNumber"
                optCheckNumber.Checked = True
            Case "AmountPaid"
                optAmountPaid.Checked = True
        End Select

        'auto emails settings
        LoadAutoEmailSettings()

        ' Must follow LoadAutoEmailSettings, since it reads the values that call loads.
        If AutoEmailSettings.MailEnabled = True Then
            mnuTransferDataToCountyAuto.Visible = True
        Else
            mnuTransferDataToCountyAuto.Visible = False
        End If

        'Displays the last batch worked on
        DisplayBatch()

        txtSearchData.Select()

    End Sub

#End Region

#Region "Buttons (Select Parcels & Process)"


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' After the search, exactly one result with the bill or parcel number option goes straight to
    ''' processing. The selected list is cleared first so that parcels kept by chkSaveParcels do not
    ''' push the count above one and send the work down the multi-parcel path. btnSelectAll's
    ''' GetSelectedItems is what enables btnProcess; in previous-year mode it stays disabled and its
    ''' PerformClick has no effect.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        SearchForParcels()
        GetSelectedItems()
        'single parcel functionality click search will go to next screen
        If lstParcels.Items.Count = 1 Then
            'single parcel only process Bill # & Parcel #
            If optBillNumber.Checked = True Or optParcelNumber.Checked = True Then
                btnClearSelectedList.PerformClick()
                btnSelectAll.PerformClick()
                btnProcess.PerformClick()
            End If

            'Parcel# No Edit Single will stay on this sceen
            If optParcelNumberNoEdit.Checked = True Then
                btnSelectAll.PerformClick()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The first checked option in this chain decides the query; if none is checked, no query runs
    ''' and only DisplayBatch and the refocus happen.
    ''' </summary>
    Private Sub SearchForParcels()

        ' When chkSaveParcels is checked, earlier selections stay in lstSelectedItems across
        ' searches, because GetSelectedItems only removes the tags of rows in the current result.
        If Not chkSaveParcels.Checked Then
            lstSelectedItems.Items.Clear()
        End If

        If optBillNumber.Checked Then
            ' Single quotes are doubled, so O'Brien becomes O''Brien inside the literal. Bill and
            ' parcel number need an exact match, last name a prefix (Sm matches Smith), and
            ' partial parcel and physical address a match anywhere in the text.
            Search("Select * From Parcels Where BillNumber = '" & Replace(txtSearchData.Text, "'", "''") & "';")
        ElseIf optLastName.Checked Then
            Search("Select * From Parcels Where LastName Like '" & Replace(txtSearchData.Text, "'", "''") & "%'  Order By LastName, FirstName;")
        ElseIf optParcelNumber.Checked Then
            Search("Select * From Parcels Where ParcelNumber = '" & Replace(txtSearchData.Text, "'", "''") & "';")
        ElseIf optPartialParcel.Checked Then
            Search("Select * From Parcels Where ParcelNumber like '%" & Replace(txtSearchData.Text, "'", "''") & "%' Order By ParcelNumber;")
        ElseIf optParcelNumberNoEdit.Checked Then
            Search("Select * From Parcels Where ParcelNumber = '" & Replace(txtSearchData.Text, "'", "''") & "';")
        ElseIf optPhysicalAddress.Checked Then
            Search("Select * From Parcels Where PhysicalAddress Like '%" & Replace(txtSearchData.Text, "'", "''") & "%' Order By PhysicalAddress;")
        ElseIf optCheckNumber.Checked Then
            ' The join with Payments returns one row per matching payment, so a parcel with two
            ' payments under the same check number shows twice. The column list has to supply
            ' every field LoadDataToGrid reads.
            Search("Select Par.PR, Par.BalanceDue, Par.ParcelNumber, Par.LastName, Par.FirstName, Par.BillNumber, Par.Address1, Par.Address2, Par.PhysicalAddress From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and CheckNumber = '" & Replace(txtSearchData.Text, "'", "''") & "' Order By LastName, FirstName;")
        ElseIf optAmountPaid.Checked Then
            ' A failed numeric or date check exits before DisplayBatch, leaving the previous
            ' results on screen.
            If Not IsNumeric(txtSearchData.Text) Then
                gnRetVal = CInt(MsgBox("Search text needs to be numeric", MsgBoxStyle.Critical, "Search"))
                Exit Sub
            Else
                ' The amount is concatenated as a number without quotes, and only payments whose
                ' PetType is 'N/A' match.
                Search("Select Par.PR, Par.BalanceDue, Par.ParcelNumber, Par.LastName, Par.FirstName, Par.BillNumber, Par.Address1, Par.Address2, Par.PhysicalAddress From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and AmountPaid = " & CDbl(txtSearchData.Text) & " and PetType = 'N/A' Order By LastName, FirstName;")
            End If
        ElseIf optReceiptDate.Checked Then
            If Not IsDate(txtSearchData.Text) Then
                gnRetVal = CInt(MsgBox("Search text needs to be a date", MsgBoxStyle.Critical, "Search"))
                Exit Sub
            Else
                ' The entered text is placed between # delimiters as a date literal, after IsDate
                ' has accepted it.
                Search("Select Par.PR, Par.BalanceDue, Par.ParcelNumber, Par.LastName, Par.FirstName, Par.BillNumber, Par.Address1, Par.Address2, Par.PhysicalAddress From Parcels Par, Payments Pay Where Par.ParcelNumber = Pay.ParcelNumber and Pay.ReceiptDate = #" & txtSearchData.Text & "#  and PetType = 'N/A' Order By LastName, FirstName;")
            End If
        ElseIf optTotalTaxBill.Checked Then
            'Total Tax Bill Search
            If Not IsNumeric(txtSearchData.Text) Then
                gnRetVal = CInt(MsgBox("Search text needs to be numeric", MsgBoxStyle.Critical, "Search"))
                Exit Sub
            Else
                Dim ttbmax, ttbmin As Decimal
                Dim ttb As Decimal
                ttb = Convert.ToDecimal(txtSearchData.Text)
                ' Matches balances within 50 either way, so an entry of 1200 searches BETWEEN 1150
                ' and 1250, ordered by balance.
                ttbmin = ttb - 50
                ttbmax = ttb + 50
                Search("Select * From Parcels Where BalanceDue BETWEEN " & ttbmin.ToString & " and " & ttbmax.ToString & " Order By BalanceDue;")
            End If
        End If

        DisplayBatch()
        txtSearchData.Select()
        txtSearchData.SelectAll()

    End Sub

    ''' <summary>
    ''' The search button is disabled and a wait cursor shown while the query runs. Finally restores
    ''' both even if Execute or the grid load throws, and the exception then reaches the caller.
    ''' </summary>
    Private Sub Search(ByVal sSQL As String)

        Dim rs As New ADODB.Recordset

        cmdSearch.Enabled = False
        Cursor = Cursors.WaitCursor

        Try
            rs = cnn.Execute(sSQL)

            LoadDataToGrid(rs)
        Finally
            cmdSearch.Enabled = True
            Cursor = Cursors.Default
            ' If Execute threw, rs is still the recordset created above and was never opened, so
            ' the state is checked before Close.
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
            rs = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' The subitem order (type, last name, first name, balance, bill number, both mailing
    ''' addresses, physical address) has to match the ListView's columns. The recordset must supply
    ''' every field read here, which is why the join queries list exactly these columns.
    ''' </summary>
    Private Sub LoadDataToGrid(ByRef rs As ADODB.Recordset)
        Dim bShade As Boolean

        bShade = False

        lstParcels.Items.Clear()
        ' BeginUpdate and EndUpdate stop the list from redrawing for each added row.
        lstParcels.BeginUpdate()

        Do While Not rs.EOF
            Dim sParcel As String
            Dim oItem As ListViewItem

            sParcel = CType(rs.Fields("ParcelNumber").Value, String)

            oItem = New ListViewItem(sParcel)

            ' The parcel number in Tag is the key GetSelectedItems copies into lstSelectedItems
            ' and that processing later reads.
            oItem.Tag = rs.Fields("ParcelNumber").Value

            ' "P" and "R" are shown as property types, and any other code shows as Other.
            If rs.Fields("PR").Value = "P" Then
                oItem.SubItems.Add("Personal Property")
            ElseIf rs.Fields("PR").Value = "R" Then
                oItem.SubItems.Add("Real Estate")
            Else
                oItem.SubItems.Add("Other")
            End If

            oItem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("LastName").Value))
            oItem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("FirstName").Value))
            oItem.SubItems.Add(FormatCurrency(CustumFunctions.NoNull(rs.Fields("BalanceDue").Value, "N"c), 2))
            oItem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("BillNumber").Value))

            oItem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("Address1").Value))
            oItem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("Address2").Value))
            oItem.SubItems.Add(CustumFunctions.NoNull(rs.Fields("PhysicalAddress").Value))

            ' Alternating shading: the 1st, 3rd and 5th rows get AliceBlue and the rows between
            ' keep the default color.
            If bShade = False Then
                oItem.BackColor = Color.AliceBlue
                bShade = True
            Else
                bShade = False
            End If

            lstParcels.Items.Add(oItem)

            rs.MoveNext()
        Loop

        lstParcels.EndUpdate()

    End Sub

    Private Sub optCheckNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCheckNumber.CheckedChanged
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub optAmountPaid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAmountPaid.CheckedChanged
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub optPartialParcel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPartialParcel.CheckedChanged
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub optReceiptDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optReceiptDate.CheckedChanged
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub chkSaveParcels_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveParcels.CheckedChanged
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    ''' <summary>
    ''' Rows are deselected before the saved list is cleared, so the GetSelectedItems call cannot
    ''' add them back; it then resets the count label and disables the buttons.
    ''' </summary>
    Private Sub btnClearSelectedList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSelectedList.Click
        UnAllSelectItemsInList()
        lstSelectedItems.Items.Clear()
        GetSelectedItems()
        txtSearchData.Select()
        txtSearchData.SelectAll()
    End Sub

    Private Sub lstParcels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstParcels.Click, lstParcels.DoubleClick
        GetSelectedItems()
    End Sub

    ''' <summary>
    ''' Each selected row's tag is removed and then added again, which keeps one copy and moves it
    ''' to the end; tags of unselected rows in the current result are removed. Tags from earlier
    ''' searches that are not in lstParcels stay, and this is how chkSaveParcels keeps them.
    ''' </summary>
    Private Sub GetSelectedItems()
        Dim c As Integer
        For c = 0 To lstParcels.Items.Count - 1
            If lstParcels.Items(c).Selected = True Then
                lstSelectedItems.Items.Remove(lstParcels.Items(c).Tag)
                lstSelectedItems.Items.Add(lstParcels.Items(c).Tag)
            Else
                lstSelectedItems.Items.Remove(lstParcels.Items(c).Tag)
            End If
        Next c

        lblParcelsSelected.Text = lstSelectedItems.Items.Count.ToString & " Parcels Selected"

        ' With one parcel, view, reprint, PDF and, outside previous-year mode, process and edit
        ' are enabled. With more than one, only process is enabled, and not in previous-year mode.
        ' With none, all are off. For example, three selected rows give "3 Parcels Selected" with
        ' only Process enabled.
        If lstSelectedItems.Items.Count = 1 Then
            If glPreviousYearMode = False Then
                btnView.Enabled = True
                btnProcess.Enabled = True
                btnReprintReceipt.Enabled = True
                btnPDFReceipt.Enabled = True
                mnuEditParcels.Enabled = True
            Else
                btnView.Enabled = True
                btnProcess.Enabled = False
                btnReprintReceipt.Enabled = True
                btnPDFReceipt.Enabled = True
                mnuEditParcels.Enabled = False
            End If
        ElseIf lstSelectedItems.Items.Count > 1 Then
            If glPreviousYearMode = False Then
                btnView.Enabled = False
                btnProcess.Enabled = True
                btnReprintReceipt.Enabled = False
                btnPDFReceipt.Enabled = False
                mnuEditParcels.Enabled = False
            Else
                btnView.Enabled = False
                btnProcess.Enabled = False
                btnReprintReceipt.Enabled = False
                btnPDFReceipt.Enabled = False
                mnuEditParcels.Enabled = False
            End If
        Else
            btnView.Enabled = False
            btnProcess.Enabled = False
            btnReprintReceipt.Enabled = False
            btnPDFReceipt.Enabled = False
            mnuEditParcels.Enabled = False
        End If


    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim c As Integer

        'Changes from lbParcels -> LstParcels
        For c = 0 To lstParcels.Items.Count - 1 Step 1
            lstParcels.Items(c).Selected = True

        Next c

        GetSelectedItems()
        lstParcels.Select()

    End Sub

    Private Sub btnUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselectAll.Click
        UnAllSelectItemsInList()
        GetSelectedItems()
    End Sub

    Private Sub UnAllSelectItemsInList()
        Dim c As Integer

        For c = 0 To lstParcels.Items.Count - 1 Step 1

            lstParcels.Items.Item(c).Selected = False

        Next c

    End Sub

    ''' <summary>
    ''' Starting at the first selected row, the rows after it are selected until the next row that
    ''' was already selected, or the end. With six rows and rows 1 and 4 selected, rows 2 and 3 get
    ''' selected, the loop stops at 4, and row 5 stays unselected; with nothing selected, nothing
    ''' changes.
    ''' </summary>
    Private Sub btnSelectBlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectBlock.Click
        'Changes from lbParcels -> LstParcels
        Dim c As Integer
        Dim bStart As Boolean

        bStart = False

        For c = 0 To lstParcels.Items.Count - 1 Step 1

            If bStart = True Then

                If lstParcels.Items.Item(c).Selected = True Then
                    Exit For
                Else
                    lstParcels.Items.Item(c).Selected = True
                End If
            End If

            If lstParcels.Items.Item(c).Selected = True Then
                bStart = True
            End If

        Next c

        GetSelectedItems()
        lstParcels.Select()

    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        ' The view flag is set and a single-parcel context is prepared in the globals before
        ' frmProcess opens; this button is only enabled when exactly one parcel is selected.
        glViewParcelOnly = True

        Dim oProcess As New frmProcess

        gcParcelToProcess = CType(lstSelectedItems.Items(0), String)
        gcParcelXofY = "Parcel 1 of 1"
        DataFromMultipleSelectedParcelScreen.MultipleParcel = False

        oProcess.ShowDialog()
        oProcess.Dispose()

        ' After the dialog closes, the selection is cleared and the buttons are synced again.
        UnAllSelectItemsInList()

        GetSelectedItems()

        txtSearchData.Select()
        txtSearchData.SelectAll()

    End Sub

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        Dim x As Short

        ' The button stays disabled until the end so another click cannot start processing while
        ' this one runs.
        btnProcess.Enabled = False
        Cursor = Cursors.WaitCursor

        glViewParcelOnly = False
        gvPaidByOverride = ""

        If lstSelectedItems.Items.Count = 1 Then

            ' x is still 0 here, so this takes the only selected parcel.
            gcParcelToProcess = CType(lstSelectedItems.Items.Item(x), String)
            gcParcelXofY = "Parcel 1 of 1"
            DataFromMultipleSelectedParcelScreen.MultipleParcel = False

            Cursor = Cursors.Default

            ' frmProcess is opened again as long as glReturnToParcel is True after it closes.
            Do
                Dim oProcess As New frmProcess

                oProcess.ShowDialog()
                oProcess.Dispose()
            Loop While glReturnToParcel

        Else

            'Do your main multiple parcel processing.
            'loop through the list this populates all the variables on the multiparcel screen
            CalculateValuesForMultipleParcelSelectionScreen()


            Cursor = Cursors.Default
            'Show the multiple parcel form
            Dim oMultipleParcel As New frmMultipleParcelConfirmation

            oMultipleParcel.ShowDialog()

            ' Any result other than Cancel goes ahead. Each parcel then opens in turn with a
            ' 1-based position, for example "Parcel 2 of 5" with gcCurrentParcel = 2, and
            ' glLastParcelInMultiParcel is True only for the final one.
            If oMultipleParcel.DialogResult <> Windows.Forms.DialogResult.Cancel Then
                For x = 0 To lstSelectedItems.Items.Count - 1 Step 1
                    Dim fProcess As frmProcess

                    gcParcelToProcess = CType(lstSelectedItems.Items.Item(x), String)
                    gcParcelXofY = "Parcel " & (x + 1) & " of " & lstSelectedItems.Items.Count
                    gcCurrentParcel = x + 1

                    If x = lstSelectedItems.Items.Count - 1 Then
                        glLastParcelInMultiParcel = True
                    Else
                        glLastParcelInMultiParcel = False
                    End If


                    fProcess = New frmProcess
                    fProcess.ShowDialog()
                    fProcess.Dispose()

                    ' An Abort result from a parcel's form skips the remaining parcels.
                    If fProcess.DialogResult = Windows.Forms.DialogResult.Abort Then
                        Exit For
                    End If
                Next
            End If

        End If


        ' Clears the selection, syncs the buttons and searches again, so the list shows balances
        ' as they are after processing.
        btnProcess.Enabled = True
        UnAllSelectItemsInList()
        lstSelectedItems.Items.Clear()
        GetSelectedItems()

        SearchForParcels()

        txtSearchData.Select()
        txtSearchData.SelectAll()

    End Sub


#End Region

End Class
