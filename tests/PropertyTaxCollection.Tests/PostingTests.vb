Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports System.Windows.Forms
Imports PropertyTaxCollection
Imports PropertyTaxCollection.modMain

''' <summary>
''' The desk's jobs (search, post, batches) run from the main window as a clerk runs them. Every
''' modal form that comes up is answered, in order, by the answers the test queued; a dialog with
''' no answer, or a job that does not finish, fails the test.
''' </summary>
Public Class PostingTests
    Implements IDisposable

    ''' <summary>
    ''' The queue is first in, first out, and OnTick looks only at its front entry. Answers must
    ''' therefore be queued in the order the dialogs will appear, with a dialog opened from inside
    ''' another coming after its parent. The key is compared with the form's runtime type name,
    ''' without the namespace.
    ''' </summary>
    Private ReadOnly Answers As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    ''' <summary>
    ''' Holds the text of each answered form that has a private msgbox_text field, in the order
    ''' answered. It is shared by every Run of one test, so a test with two runs sees the messages
    ''' of both.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Holds one "type: text" entry for each dialog that was closed without a queued answer. Run
    ''' fails the test unless this stays empty.
    ''' </summary>
    Private ReadOnly Stray As New List(Of String)
    ''' <summary>
    ''' True from the moment an answer is posted until it starts to run. This keeps the next tick
    ''' from answering the same form a second time.
    ''' </summary>
    Private Busy As Boolean

    ''' <summary>After each test reports print again and payments go to the current batch, as the other tests expect.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' NewDesk turns previews on, and the batch tests switch to another batch. Both are shared
        ' settings, so they are put back here whether or not the test passed.
        LocalSettings.PreviewReports = False
        glUseOtherBatch = False
    End Sub

    ''' <summary>Queues the answer for the next modal form, named by its class (MessageBoxForm, Form for an InputBox).</summary>
    Private Sub Answer(ByVal kind As String, ByVal action As Action(Of Form))
        Answers.Enqueue(New KeyValuePair(Of String, Action(Of Form))(kind, action))
    End Sub

    ''' <summary>Answers the next message box with the button whose caption is given.</summary>
    Private Sub Say(ByVal button As String)
        ' Click ignores ampersands when it matches captions, so "Yes" also finds a button labelled
        ' "&Yes".
        Answer("MessageBoxForm", Sub(f) Click(f, button))
    End Sub

    ''' <summary>Answers the next InputBox with the text given.</summary>
    Private Sub Type(ByVal text As String)
        Answer("Form", Sub(f)
                           ' The kind "Form" matches only a form whose runtime type is exactly
                           ' Form, as the InputBox builds it. The answer fills the form's first
                           ' text box and then presses OK.
                           f.Controls.OfType(Of TextBox)().First().Text = text
                           Click(f, "OK")
                       End Sub)
    End Sub

    ''' <summary>Chooses a batch in frmChooseBatch.</summary>
    Private Sub ChooseBatch(ByVal batch As Integer)
        Answer("frmChooseBatch", Sub(f)
                                     Dim c As frmChooseBatch = f
                                     ' Items are compared through CInt, so numeric items and
                                     ' numeric strings both match. If the batch is not listed,
                                     ' FindIndex gives -1, and SelectedIndex = -1 leaves the combo
                                     ' with no selection before OK is pressed.
                                     c.cboBatchNumber.SelectedIndex = c.cboBatchNumber.Items.Cast(Of Object)().ToList().FindIndex(Function(i) CInt(i) = batch)
                                     c.btnOK.PerformClick()
                                 End Sub)
    End Sub

    ''' <summary>Keeps the plain rendering of the next previewed report and closes the preview.</summary>
    Private Sub Preview(ByVal shown As List(Of String))
        Answer("frmReports", Sub(f)
                                 ' The answer receives f as a plain Form, so CObj is needed for
                                 ' the late-bound call to reach the preview's Report member.
                                 ' RenderText gives the text that the report tests search for
                                 ' "Selection:" and "Report:" lines.
                                 shown.Add(CObj(f).Report.RenderText())
                                 f.Close()
                             End Sub)
    End Sub

    ''' <summary>
    ''' Picks the first button whose caption, with ampersands removed, equals the caption given.
    ''' First throws when no button on the form matches.
    ''' </summary>
    Private Shared Sub Click(ByVal f As Form, ByVal caption As String)
        f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = caption).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs a job on its own UI thread with a timer that answers the modal forms, and fails if the
    ''' job throws, does not finish, meets a dialog it did not expect or leaves an answer unused.
    ''' </summary>
    Private Sub Run(ByVal job As Action)
        ' The job runs on another thread, so its exception is kept here and thrown again on the
        ' test thread after Join.
        Dim failure As Exception = Nothing
        ' The timer is created on the job's own thread, so its Tick runs on that thread's message
        ' loop. Ticks therefore arrive only while a modal dialog inside the job is pumping
        ' messages, and the answers run on the thread that owns the forms.
        Dim ui As New Thread(Sub()
                                 ' Gives the start of the 60-second allowance that OnTick grants a
                                 ' dialog other than a message box before treating it as stray.
                                 Dim started As Date = Date.Now
                                 Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                                 AddHandler timer.Tick, Sub() OnTick(started)
                                 timer.Start()
                                 Try
                                     job()
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                                 timer.Stop()
                             End Sub)
        ' Windows Forms windows and dialogs expect a single-threaded apartment, so the thread is
        ' set to STA before it starts.
        ui.SetApartmentState(ApartmentState.STA)
        ' As a background thread, a hung job cannot keep the test process alive after the timeout
        ' assertion fails.
        ui.IsBackground = True
        ui.Start()
        ' The job gets 120000 ms, two minutes, which is twice the 60-second stray limit in OnTick.
        Assert.True(ui.Join(120000), "the job did not finish")
        ' ExceptionDispatchInfo throws the job's own exception again and keeps its original stack
        ' trace.
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
        ' Stray is checked first, so an unexpected dialog is reported before the unused answers it
        ' left behind.
        Assert.Empty(Stray)
        Assert.Empty(Answers)
    End Sub

    ''' <summary>
    ''' Called every 50 ms. On each call it answers or closes at most one dialog, the innermost one
    ''' still waiting for a result.
    ''' </summary>
    Private Sub OnTick(ByVal started As Date)
        If Busy Then Return
        ' OpenForms lists forms in the order they opened, so the last one that is modal, visible
        ' and still has no DialogResult is the innermost dialog. A form that is already closing
        ' has a DialogResult and is skipped.
        Dim top As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None)
        If top Is Nothing Then Return
        Dim kind As String = top.GetType().Name
        ' Only forms that declare a private msgbox_text field give text here. For any other form
        ' the null-conditional call leaves text as Nothing, so nothing is added to Messages for
        ' it.
        Dim text As String = CStr(top.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(top))
        ' An answer for a different kind stays at the front of the queue. The dialog on screen is
        ' then handled by the branch below, and the answer is never skipped over.
        If Answers.Count > 0 AndAlso Answers.Peek().Key = kind Then
            Dim action As Action(Of Form) = Answers.Dequeue().Value
            If text IsNot Nothing Then Messages.Add(text)
            Busy = True
            ' BeginInvoke lets this tick return before the answer runs, because the answer may
            ' open another modal form of its own. Busy is cleared before the action so that such a
            ' nested form can be answered by later ticks.
            top.BeginInvoke(Sub()
                                Busy = False
                                action(top)
                            End Sub)
        ElseIf kind = "MessageBoxForm" OrElse (Date.Now - started).TotalSeconds > 60 Then
            Stray.Add(kind & ": " & text)
            ' Setting DialogResult to Cancel ends the form's ShowDialog with Cancel, so the job
            ' sees the dialog as cancelled.
            top.DialogResult = DialogResult.Cancel
            top.Close()
        End If
    End Sub

    ''' <summary>
    ''' A new database holding parcels as the county import leaves them (AddParcel leaves the special
    ''' assessment codes Null, which the import never does), and the desk's globals as at start.
    ''' </summary>
    Private Shared Sub NewDesk(ByVal ParamArray parcels() As String)
        OpenNewDatabase()
        For Each p As String In parcels
            ' Each parcel is billed 1000, which is where the 1000, 800 and 500 figures in the
            ' asserts come from. The last name is "SMITH" plus the parcel number, so "SMITH" finds
            ' every parcel and "SMITH100" finds only the 100- parcels.
            AddParcel(p, "R", "SMITH" & p, "ANN", 1000)
        Next
        ' Builds a single Update that sets SpecialAssessmentCode1 through 10 and
        ' SpecialAssessmentDesc1 through 10 to empty strings, twenty assignments in all.
        Execute("Update Parcels Set " & String.Join(", ", Enumerable.Range(1, 10).Select(Function(i) $"SpecialAssessmentCode{i} = '', SpecialAssessmentDesc{i} = ''")))
        ' With receipts not printed by default, posting opens no print step, which would otherwise
        ' need an answer.
        Execute("Update SystemSettings Set PrintReceiptByDefault = 'N'")
        ' The settings are read again so the desk sees the new database's values. Tests that
        ' change SystemSettings later call this again for the same reason.
        PropertyTaxCollection.modSettings.LoadServerSettings()
        LocalSettings.OperatorInitials = "ABC"
        LocalSettings.PetExe = ""
        ' With previews on, reports open in frmReports, where Preview can capture the rendered
        ' text instead of printing.
        LocalSettings.PreviewReports = True
        ' These module globals outlive a test, so every one that posting reads or sets is reset
        ' here to its starting value.
        glUseOtherBatch = False : glReturnToParcel = False : glViewParcelOnly = False : glPreviousYearMode = False
        glPMW = False : glOverPaymentWasForced = False : glLastParcelInMultiParcel = False
        gcReceiptDate = "" : gcOperatorInitials = "" : gcReceiptNote = "" : gcPaidBy = "" : gcRefundType = ""
        DataFromMultipleSelectedParcelScreen = Nothing
    End Sub

    ''' <summary>The main window with the parcels found by a last-name search for "SMITH", none selected.</summary>
    Private Shared Function MainWindow() As frmMain
        Dim main As New frmMain
        ' The search runs after Show, so the grid is filled on a visible window, as it is for a
        ' clerk.
        main.Show()
        main.optLastName.Checked = True
        main.txtSearchData.Text = "SMITH"
        main.cmdSearch.PerformClick()
        Return main
    End Function

    ''' <summary>Selects the parcels in the grid and clicks it, as the clerk does.</summary>
    Private Shared Sub SelectParcels(ByVal main As frmMain, ByVal ParamArray parcels() As String)
        For Each item As ListViewItem In main.lstParcels.Items
            ' Every row in the grid is set, so parcels not named are deselected even if an earlier
            ' step selected them.
            item.Selected = parcels.Contains(item.Text)
        Next
        ' Setting Selected from code raises no Click, so the grid's click handling is raised by
        ' hand.
        Raise(main.lstParcels, "OnClick")
    End Sub

    ''' <summary>Raises an event that a click or the window manager raises (Xvfb has no window manager).</summary>
    Private Shared Sub Raise(ByVal control As Control, ByVal method As String)
        ' GetMethod asks for the overload that takes exactly one EventArgs and finds the protected
        ' OnXxx method. Invoking it runs the same handlers that the user action would run.
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>The rows of "Select columns From rest", each row's fields joined with "|".</summary>
    Private Shared Function Rows(ByVal columns As String, ByVal rest As String) As List(Of String)
        Dim list As New List(Of String)
        ' The query is built by concatenation, so rest may carry a Where or Order By clause after
        ' the table name.
        Dim rs As ADODB.Recordset = cnn.Execute("Select " & columns & " From " & rest)
        Do While Not rs.EOF
            ' The field count comes from splitting columns on commas, so columns must be a plain
            ' list of names. Convert.ToString turns a Null field into an empty string, which is
            ' why an unset RefundType shows as "||" in the expected rows.
            list.Add(String.Join("|", Enumerable.Range(0, columns.Split(","c).Length).Select(Function(i) Convert.ToString(rs.Fields(i).Value))))
            rs.MoveNext()
        Loop
        Return list
    End Function

    Private Shared Function Balance(ByVal parcel As String) As Double
        ' The parcel number is placed inside quotes in the SQL, and the result is read back as a
        ' Double.
        Return CDbl(Scalar("Select BalanceDue From Parcels Where ParcelNumber = '" & parcel & "'"))
    End Function

    ''' <summary>A payment posted earlier, with the next receipt number.</summary>
    Private Shared Sub Pay(ByVal parcel As String, ByVal amount As Double, ByVal check As String, Optional ByVal batch As Integer = 1)
        ' Each call takes the next receipt number from the counter. Three Pay calls on a new desk
        ' therefore give receipts 1, 2 and 3, and the receipt and transaction dates are fixed at
        ' 12/20/2024.
        CreatePayment(parcel, "ANN SMITH", check, amount, batch, IncrementReceiptNumberAndReturnReceiptNumber(), #12/20/2024#, #12/20/2024#, "N/A", "ABC", 0, "", 0, "", False, "")
        ' The stored balance is recalculated after each payment, so the view test sees 1000 - 200
        ' = $800.00.
        RecalculateBalanceDue(parcel)
    End Sub

    ''' <summary>Answers the next frmProcess.</summary>
    Private Sub OnParcel(ByVal action As Action(Of frmProcess))
        ' Lets a test handle frmProcess through its typed controls without casting inside every
        ' lambda.
        Answer("frmProcess", Sub(f) action(CType(f, frmProcess)))
    End Sub

    <Fact>
    Public Sub SearchFindsParcelsByEveryOption()
        ' Parcel 200-01 gets its own address, and a 123.45 payment by check 7001 on 100-02, so
        ' each search option has exactly one expected set of hits.
        NewDesk("100-01", "100-02", "200-01")
        Execute("Update Parcels Set PhysicalAddress = '9 Elm St' Where ParcelNumber = '200-01'")
        Pay("100-02", 123.45, "7001")
        Dim opened As New List(Of String)
        Dim found As New Dictionary(Of String, String)

        Run(Sub()
                Using main = MainWindow()
                    For Each search In {(main.optParcelNumber, "100-01"), (main.optPartialParcel, "0-0"), (main.optBillNumber, "B-200-01"), (main.optLastName, "SMITH100"),
                                        (main.optPhysicalAddress, "Elm"), (main.optCheckNumber, "7001"), (main.optAmountPaid, "123.45"), (main.optReceiptDate, "12/20/2024")}
                        ' Only the parcel-number and bill-number searches open the parcel window,
                        ' so only they queue a frmProcess answer. Any other frmProcess would wait
                        ' 60 seconds and then count as stray.
                        If search.Item1 Is main.optParcelNumber OrElse search.Item1 Is main.optBillNumber Then
                            OnParcel(Sub(p)
                                         opened.Add(p.lblParcel.Text)
                                         p.btnReturnToSearch.PerformClick()
                                     End Sub)
                        End If
                        search.Item1.Checked = True
                        main.txtSearchData.Text = search.Item2
                        main.cmdSearch.PerformClick()
                        ' The grid is read after the parcel window closes, so exact searches also
                        ' record their hit. The results are keyed by option name for the asserts
                        ' below.
                        found(search.Item1.Name) = String.Join(",", main.lstParcels.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                    Next
                End Using
            End Sub)

        ' Each exact search opens its parcel once: 100-01 by parcel number and 200-01 by bill
        ' number "B-200-01".
        Assert.Equal({"100-01", "200-01"}, opened)
        Assert.Equal("100-01", found("optParcelNumber"))
        ' The partial search "0-0" appears in every parcel number, so all three are listed.
        Assert.Equal("100-01,100-02,200-01", found("optPartialParcel"))
        Assert.Equal("200-01", found("optBillNumber"))
        Assert.Equal("100-01,100-02", found("optLastName"))
        Assert.Equal("200-01", found("optPhysicalAddress"))
        ' The check, amount and date searches all find 100-02 through the payment posted by Pay
        ' before the run.
        Assert.Equal("100-02", found("optCheckNumber"))
        Assert.Equal("100-02", found("optAmountPaid"))
        Assert.Equal("100-02", found("optReceiptDate"))
    End Sub

    <Fact>
    Public Sub SelectionButtonsBuildTheSelectedParcelsList()
        NewDesk("100-01", "100-02", "100-03", "100-04")
        Dim lists As New List(Of String)

        Run(Sub()
                Using main = MainWindow()
                    ' Reads the selected-parcels list box as a comma-joined string after each
                    ' step.
                    Dim listed = Function() String.Join(",", main.lstSelectedItems.Items.Cast(Of Object)())
                    SelectParcels(main, "100-02")
                    lists.Add(listed())
                    SelectParcels(main, "100-01", "100-03")
                    ' With 100-01 and 100-03 selected and 100-02 already listed, Select Block is
                    ' expected to list all three, 100-01 through 100-03.
                    main.btnSelectBlock.PerformClick()
                    lists.Add(listed())
                    main.btnUnselectAll.PerformClick()
                    lists.Add(listed())
                    main.btnSelectAll.PerformClick()
                    lists.Add(listed())
                    main.btnClearSelectedList.PerformClick()
                    lists.Add(listed())
                    ' With Save Parcels checked, each Select By Parcel adds to the list rather
                    ' than replacing it, giving "100-02,100-04" and a count of 2.
                    main.chkSaveParcels.Checked = True
                    For Each parcel In {"100-02", "100-04"}
                        main.txtSearchData.Text = parcel
                        main.btnSelectByParcel.PerformClick()
                    Next
                    lists.Add(listed() & " " & main.lblParcelsSelected.Text)
                End Using
            End Sub)

        ' The expected lists follow the steps in order: a single click, a block, unselect all,
        ' select all, clear, and select by parcel.
        Assert.Equal({"100-02", "100-01,100-02,100-03", "", "100-01,100-02,100-03,100-04", "", "100-02,100-04 2 Parcels Selected"}, lists)
    End Sub

    <Fact>
    Public Sub ViewShowsThePaymentHistoryAndLegalDescriptionWithoutPosting()
        NewDesk("100-01")
        Pay("100-01", 200, "7001")
        Dim seen As New List(Of String)

        Run(Sub()
                Using main = MainWindow()
                    SelectParcels(main, "100-01")
                    OnParcel(Sub(p)
                                 ' Subitem 3 of the first history row holds the amount paid. The
                                 ' balance is 1000 - 200 = $800.00, and Post is disabled when a
                                 ' parcel is only viewed.
                                 seen.AddRange({p.lstPaymentHistory.Items(0).SubItems(3).Text, p.lblBalanceDue.Text, p.btnPost.Enabled.ToString()})
                                 p.btnViewLegalDesc.PerformClick()
                                 p.btnReturnToSearch.PerformClick()
                             End Sub)
                    ' Answers the message box that shows the legal description, which is opened
                    ' from inside the parcel window.
                    Say("OK")
                    main.btnView.PerformClick()
                End Using
            End Sub)

        Assert.Equal({"$200.00", "$800.00", "False"}, seen)
        ' The legal description's text is the only message shown, and it begins "LOT 1".
        Assert.StartsWith("LOT 1", Messages.Single())
        Assert.Equal(1, Scalar("Select Count(*) From Payments"))
    End Sub

    <Fact>
    Public Sub ProcessPostsAnInstallmentByCheckIntoTheCurrentBatch()
        NewDesk("100-01")
        ' The fourth to sixth installments are given distinct amounts, while the third stays
        ' unset, so each installment option can be told apart in the amount field.
        Execute("Update Parcels Set FourthPayment = 40, FifthPayment = 50, SixthPayment = 60")
        Dim grid As String = ""
        Dim amounts As New List(Of String)

        Run(Sub()
                Using main = MainWindow()
                    SelectParcels(main, "100-01")
                    OnParcel(Sub(p)
                                 ' Each option fills the amount field. The loop ends on the second
                                 ' installment, so $500.00 is the amount that gets posted.
                                 For Each opt In {p.optOtherAmount, p.optBalance, p.optFirstInstallment, p.optThirdInstallment, p.optFourthInstallment, p.optFifthInstallment, p.optSixthInstallment, p.optSecondInstallment}
                                     opt.Checked = True
                                     amounts.Add(p.txtAmountPaid.Text)
                                 Next
                                 p.txtCheckNumber.Text = "1001"
                                 p.btnPost.PerformClick()
                             End Sub)
                    main.btnProcess.PerformClick()
                    grid = main.lstParcels.Items(0).SubItems(4).Text
                End Using
            End Sub)

        ' Other gives $0.00, Balance gives $1,000.00, and the first and second installments give
        ' $500.00 each. The third gives $0.00 because it was never set, and the fourth to sixth
        ' give 40, 50 and 60.
        Assert.Equal({"$0.00", "$1,000.00", "$500.00", "$0.00", "$40.00", "$50.00", "$60.00", "$500.00"}, amounts)
        ' The paid-by name is the first name followed by the last name, "ANN" and "SMITH100-01".
        ' RefundType is Null and so shows as empty, and receipt 1 is taken in the current batch 1.
        Assert.Equal({"500|0||1001|1|1|ABC|ANN SMITH100-01|N/A"}, Rows("AmountPaid, RefundAmount, RefundType, CheckNumber, BatchNumber, ReceiptNumber, OperatorInitials, PaidBy, PetType", "Payments"))
        Assert.Equal(Date.Today, Scalar("Select TransactionDate From Payments"))
        ' Paying 500 on a bill of 1000 leaves 500. The grid's fifth column shows the same figure
        ' after the window closes.
        Assert.Equal(500, Balance("100-01"))
        Assert.Equal("$500.00", grid)
        ' Posting used receipt 1, so the counter moves on to 2.
        Assert.Equal(2, Scalar("Select ReceiptNumber From SystemSettings"))
    End Sub

    <Fact>
    Public Sub PostAndReturnPostsOtherAmountInCashThenTheBalanceByCredit()
        NewDesk("100-01")
        Dim paid As String = ""

        Run(Sub()
                Using main = MainWindow()
                    SelectParcels(main, "100-01")
                    OnParcel(Sub(p)
                                 p.optOtherAmount.Checked = True
                                 ' A cash payment of 100 is made, and Post and Return reopens the
                                 ' same parcel for a second payment.
                                 p.txtAmountPaid.Text = "100"
                                 p.chkCash.Checked = True
                                 p.btnPostAndReturn.PerformClick()
                             End Sub)
                    Say("OK")
                    OnParcel(Sub(p)
                                 ' After the first payment, the reopened window shows $100.00 paid
                                 ' and offers the remaining 1000 - 100 = $900.00.
                                 paid = p.lblTotalPaid.Text & " " & p.txtAmountPaid.Text
                                 p.chkCredit.Checked = True
                                 p.btnPost.PerformClick()
                             End Sub)
                    main.btnProcess.PerformClick()
                End Using
            End Sub)

        Assert.Equal("Your payment was posted", Messages.Single())
        Assert.Equal("$100.00 $900.00", paid)
        ' The payment type is kept in CheckNumber as CASH or CREDIT, and each posting takes its
        ' own receipt number.
        Assert.Equal({"100|CASH|1", "900|CREDIT|2"}, Rows("AmountPaid, CheckNumber, ReceiptNumber", "Payments Order By PaymentID"))
        Assert.Equal(0, Balance("100-01"))
    End Sub

    <Fact>
    Public Sub OverpaymentIsSplitIntoRefundAndPetLicense()
        NewDesk("100-01")

        Run(Sub()
                Using main = MainWindow()
                    SelectParcels(main, "100-01")
                    OnParcel(Sub(p)
                                 ' Paying 1030 on a balance of 1000 is an overpayment of 30, which
                                 ' opens frmOverpayment.
                                 p.txtAmountPaid.Text = "1030"
                                 p.btnPost.PerformClick()
                             End Sub)
                    Answer("frmOverpayment", Sub(f)
                                                 Dim o As frmOverpayment = f
                                                 o.optDog.Checked = True
                                                 ' A pet amount above the overpayment leaves a negative refund, which is refused.
                                                 o.txtPetAmount.Text = "40"
                                                 o.btnOK.PerformClick()
                                                 ' A pet amount of 40 would leave a refund of 30 - 40
                                                 ' = -10, which is refused. A pet amount of 10 leaves
                                                 ' a refund of 20, paid by check.
                                                 o.txtPetAmount.Text = "10"
                                                 o.optCheck.Checked = True
                                                 o.btnOK.PerformClick()
                                             End Sub)
                    Say("OK")
                    main.btnProcess.PerformClick()
                End Using
            End Sub)

        Assert.Equal({"Refund amount cannot be negative"}, Messages)
        ' The tax row records 1030 - 10 = 1020 with a refund of 20, so the net tax paid is 1000.
        ' The pet row records 10, and both rows share receipt 1.
        Assert.Equal({"1020|20|CHECK|N/A|1", "10|0||DOG|1"}, Rows("AmountPaid, RefundAmount, RefundType, PetType, ReceiptNumber", "Payments Order By PaymentID"))
        Assert.Equal(0, Balance("100-01"))
    End Sub

    <Fact>
    Public Sub ForceOverpaymentRecordsAnOtherAmount()
        NewDesk("100-01")
        Execute("Update SystemSettings Set DisplayForceOverpaymentButton = 'Y'")
        PropertyTaxCollection.modSettings.LoadServerSettings()
        Dim refund As String = ""

        Run(Sub()
                Using main = MainWindow()
                    SelectParcels(main, "100-01")
                    OnParcel(Sub(p)
                                 p.txtAmountPaid.Text = "100"
                                 p.btnForceOverpayment.PerformClick()
                                 ' If the window is still open after Force Overpayment, it is
                                 ' cancelled so the job can go on either way.
                                 If p.DialogResult = DialogResult.None Then p.btnCancelParcel.PerformClick()
                             End Sub)
                    Answer("frmOverpayment", Sub(f)
                                                 Dim o As frmOverpayment = f
                                                 ' Paying 100 on a balance of 1000 is no real
                                                 ' overpayment, so the refund shown is $0.00.
                                                 refund = o.txtRefundAmount.Text
                                                 o.txtOtherAmount.Text = "20"
                                                 o.txtOtherDescription.Text = "Fee"
                                                 o.btnOK.PerformClick()
                                             End Sub)
                    main.btnProcess.PerformClick()
                End Using
            End Sub)

        Assert.Equal("$0.00", refund)
        Assert.Equal({"100|0|20|Fee"}, Rows("AmountPaid, RefundAmount, OtherAmount, OtherDescription", "Payments"))
        ' The other amount reduces what counts as tax paid: 1000 - (100 - 20) = 920.
        Assert.Equal(920, Balance("100-01"))
    End Sub

    <Fact>
    Public Sub ClaimingTheLotteryCreditLowersTheBillAndFirstInstallment()
        NewDesk("100-01")
        ' Sets the credit that the claim button offers, 150. The amount itself is confirmed
        ' through the InputBox that Type answers.
        Execute("Update Parcels Set LotteryCreditCalculated = 150")
        Dim shown As String = ""

        Run(Sub()
                Using main = MainWindow()
                    SelectParcels(main, "100-01")
                    OnParcel(Sub(p)
                                 p.TabControl1.SelectedTab = p.LotteryCredit
                                 p.btnClaimAdjustLotteryCredit.PerformClick()
                                 ' The bill falls from 1000 to $850.00 and the first installment
                                 ' from 500 to $350.00, both by the claimed 150.
                                 shown = p.lblBalanceDue.Text & " " & p.lblPayFirstInstallment.Text
                                 p.btnReturnToSearch.PerformClick()
                             End Sub)
                    ' The InputBox opens from inside the parcel window, so it is queued after the
                    ' frmProcess answer.
                    Type("150")
                    main.btnProcess.PerformClick()
                End Using
            End Sub)

        Assert.Equal("$850.00 $350.00", shown)
        Assert.Equal({"150|350|850|True"}, Rows("LotteryCreditClaimed, FirstPayment, BalanceDue, LotteryCreditChanged", "Parcels"))
        ' Claiming the credit also records a zero-amount payment in batch 1, dated today.
        Assert.Equal({"0|1|" & Date.Today.ToString()}, Rows("AmountPaid, BatchNumber, TransactionDate", "Payments"))
    End Sub

    <Fact>
    Public Sub SaveNewAddressChangesTheParcelAndLogsTheChange()
        NewDesk("100-01")

        Run(Sub()
                Using main = MainWindow()
                    SelectParcels(main, "100-01")
                    OnParcel(Sub(p)
                                 p.txtAddress1.Text = "9 Elm St"
                                 p.txtCity.Text = "Paris"
                                 ' The address is saved, and then the window is cancelled without
                                 ' posting. The "Address updated" message comes in between.
                                 p.btnSaveNewAddress.PerformClick()
                                 p.btnCancelParcel.PerformClick()
                             End Sub)
                    Say("OK")
                    main.btnProcess.PerformClick()
                End Using
            End Sub)

        Assert.Equal("Address updated", Messages.Single())
        ' The change log keeps the old values, "1 Main St" and "Salem", which the parcel held
        ' before the change.
        Assert.Equal({"1 Main St|9 Elm St|Salem|Paris"}, Rows("OldAddress1, NewAddress1, OldCity, NewCity", "ChangedAddresses"))
        Assert.Equal({"9 Elm St|Paris"}, Rows("Address1, City", "Parcels"))
        Assert.Equal(0, Scalar("Select Count(*) From Payments"))
    End Sub

    <Fact>
    Public Sub ProcessSeveralParcelsSpreadsOnePaymentOverThem()
        NewDesk("100-01", "100-02", "100-03")
        Dim shown As New List(Of String)

        Run(Sub()
                Using main = MainWindow()
                    main.btnSelectAll.PerformClick()
                    ' With all three parcels selected, the confirmation dialog comes first. It
                    ' shows the count and their total balance of 3 × 1000.
                    Answer("frmMultipleParcelConfirmation", Sub(f)
                                                                Dim m As frmMultipleParcelConfirmation = f
                                                                shown.Add(m.lblNumberOfSelectedParcels.Text & " " & m.txtAmountPaid.Text)
                                                                m.txtAmountPaid.Text = "1500"
                                                                m.txtCheckNumber.Text = "555"
                                                                m.btnOK.PerformClick()
                                                            End Sub)
                    ' The 1500 is spread parcel by parcel: the first parcel takes its full 1000,
                    ' the second is cancelled, and the third is offered the remaining 500 with the
                    ' amount locked.
                    OnParcel(Sub(p) p.btnPost.PerformClick())
                    OnParcel(Sub(p) p.btnCancelParcel.PerformClick())
                    OnParcel(Sub(p)
                                 shown.Add(p.txtAmountPaid.Text & " " & p.txtAmountPaid.Enabled.ToString())
                                 p.btnPost.PerformClick()
                             End Sub)
                    main.btnProcess.PerformClick()
                End Using
            End Sub)

        Assert.Equal({"3 $3,000.00", "$500.00 False"}, shown)
        Assert.Equal({"100-01|1000|555", "100-03|500|555"}, Rows("ParcelNumber, AmountPaid, CheckNumber", "Payments Order By PaymentID"))
        ' Only 100-02, which was cancelled, keeps its full balance. 100-03 has 1000 - 500 = 500
        ' left.
        Assert.Equal({0, 1000, 500}, {Balance("100-01"), Balance("100-02"), Balance("100-03")})
    End Sub

    <Fact>
    Public Sub LicensePetPostsAPetPaymentAndStartsThePetProgram()
        ' A pet licence needs no parcel, so the desk starts with none.
        NewDesk()
        Dim marker As String = Path.Combine(Path.GetDirectoryName(LocalSettings.DatabasePath), "pet-ran")
        Dim pet As String = Path.Combine(Path.GetDirectoryName(LocalSettings.DatabasePath), "pet.sh")
        ' A shell script that touches a marker file stands in for the pet program, so the test can
        ' see that it was started.
        File.WriteAllText(pet, "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        Process.Start("chmod", "+x """ & pet & """").WaitForExit()
        ' These settings are set on My.Settings rather than LocalSettings, and the Finally block
        ' clears them whatever the outcome.
        PropertyTaxCollection.My.Settings.PetExe = pet
        PropertyTaxCollection.My.Settings.OperatorInitials = "XY"

        Try
            Run(Sub()
                    Using main = MainWindow()
                        Answer("frmAddPet", Sub(f)
                                                Dim a As frmAddPet = f
                                                a.txtPaidBy.Text = "ANN SMITH"
                                                a.txtCheckNumber.Text = "321"
                                                a.txtAmountPaid.Text = "15"
                                                a.optDog.Checked = True
                                                a.btnOK.PerformClick()
                                            End Sub)
                        main.btnLicensePet.PerformClick()
                    End Using
                End Sub)
        Finally
            PropertyTaxCollection.My.Settings.PetExe = ""
            PropertyTaxCollection.My.Settings.OperatorInitials = ""
        End Try

        ' A pet payment is stored under ParcelNumber -999999 with the operator initials from the
        ' settings, XY. It takes receipt 1 in batch 1.
        Assert.Equal({"-999999|ANN SMITH|321|15|1|1|DOG|XY"}, Rows("ParcelNumber, PaidBy, CheckNumber, AmountPaid, BatchNumber, ReceiptNumber, PetType, OperatorInitials", "Payments"))
        Assert.Equal(2, Scalar("Select ReceiptNumber From SystemSettings"))
        ' The program is started without waiting for it, so the test allows it up to 5 seconds to
        ' create the marker.
        Assert.True(SpinWait.SpinUntil(Function() File.Exists(marker), 5000), "the pet program did not start")
    End Sub

    <Fact>
    Public Sub AddingToAnEditedBatchPostsThereUntilReturnToCurrentBatch()
        NewDesk("100-01", "100-02")
        Pay("100-01", 100, "7001")
        ' The current batch becomes 2, while 100-01's earlier payment stays in batch 1.
        Execute("Update SystemSettings Set BatchNumber = 2")
        Dim working As New List(Of String)

        Run(Sub()
                Using main = MainWindow()
                    ChooseBatch(1)
                    ' Pressing Add Payment in the batch editor sets the main window to post into
                    ' batch 1 until the clerk returns to the current batch.
                    Answer("frmEditBatch", Sub(f) CType(f, frmEditBatch).btnAddPayment.PerformClick())
                    main.mnuEditBatch.PerformClick()
                    working.Add(main.lblWorkingBatch.Text & " " & main.btnReturnToCurrentBatch.Visible.ToString())
                    ' The first pass posts while batch 1 is still chosen and then returns to the
                    ' current batch. The second pass then posts into batch 2.
                    For Each batch In {1, 2}
                        SelectParcels(main, "100-02")
                        OnParcel(Sub(p)
                                     p.txtAmountPaid.Text = "50"
                                     p.btnPost.PerformClick()
                                 End Sub)
                        main.btnProcess.PerformClick()
                        main.btnReturnToCurrentBatch.PerformClick()
                    Next
                    working.Add(main.StatusBar1.Panels(0).Text & " " & main.btnReturnToCurrentBatch.Visible.ToString())
                End Using
            End Sub)

        Assert.Equal({"WORKING IN BATCH: 1 True", "Current Batch: 2 False"}, working)
        Assert.Equal({"100-02|1", "100-02|2"}, Rows("ParcelNumber, BatchNumber", "Payments Where ParcelNumber = '100-02' Order By PaymentID"))
    End Sub

    <Fact>
    Public Sub EditABatchEditsVoidsAndDeletesPayments()
        NewDesk("100-01", "100-02", "100-03")
        Pay("100-01", 100, "7001")
        Pay("100-02", 200, "7002")
        Pay("100-03", 300, "7003")

        Run(Sub()
                Using main = MainWindow()
                    ChooseBatch(1)
                    Answer("frmEditBatch", Sub(f)
                                               Dim e As frmEditBatch = f
                                               ' Item 0 is edited. Item 1 is then voided, and item
                                               ' 1 is deleted, which refers to whatever row sits
                                               ' second in the list after the void.
                                               e.lstPayments.Items(0).Selected = True
                                               e.btnEditPayment.PerformClick()
                                               e.lstPayments.Items(1).Selected = True
                                               e.btnVoidPayment.PerformClick()
                                               e.lstPayments.Items(1).Selected = True
                                               e.btnDeletePayment.PerformClick()
                                               e.btnExit.PerformClick()
                                           End Sub)
                    Answer("frmPayment", Sub(f)
                                             Dim p As frmPayment = f
                                             ' The name contains an apostrophe, so saving the edit
                                             ' has to store a quote inside a string value.
                                             p.txtPaidBy.Text = "BOB O'NEIL"
                                             p.txtCheckNumber.Text = "8001"
                                             p.btnOK.PerformClick()
                                         End Sub)
                    ' The two confirmations are answered in order, the first for the void and the
                    ' second for the delete.
                    Say("Yes")
                    Say("Yes")
                    main.mnuEditBatch.PerformClick()
                End Using
            End Sub)

        Assert.Equal({"100-01|BOB O'NEIL|8001|100|1"}, Rows("ParcelNumber, PaidBy, CheckNumber, AmountPaid, BatchNumber", "Payments"))
        ' Only 100-01 keeps a payment, 1000 - 100 = 900. The other two parcels return to their
        ' full bill.
        Assert.Equal({900, 1000, 1000}, {Balance("100-01"), Balance("100-02"), Balance("100-03")})
    End Sub

    <Fact>
    Public Sub BatchEditByOperatorInitialsReportsThatOperatorsPayments()
        NewDesk("100-01")
        Pay("100-01", 100, "7001")
        Dim shown As New List(Of String)

        Run(Sub()
                Using main = MainWindow()
                    ChooseBatch(1)
                    ' The operator initials are typed into an InputBox after the batch is chosen,
                    ' and the report preview opens after that.
                    Type("ABC")
                    Preview(shown)
                    main.mnyBatchEditByOperatorInitials.PerformClick()
                End Using
            End Sub)

        ' The report selects batch 1, non-zero amounts and the operator's initials.
        Assert.Contains("Selection: {Payments.BatchNumber} = 1 AND {Payments.AmountPaid} <> 0 AND {Payments.OperatorInitials} = 'ABC'", shown.Single())
    End Sub

    <Fact>
    Public Sub DeleteAllPaymentsInBatchRestoresTheBalances()
        NewDesk("100-01", "100-02")
        Pay("100-01", 100, "7001")
        Pay("100-01", 50, "7002")
        ' The last payment goes to batch 2, so deleting batch 1 must leave it and its parcel's
        ' balance alone.
        Pay("100-02", 200, "7003", 2)

        Run(Sub()
                Using main = MainWindow()
                    ChooseBatch(1)
                    Say("Yes")
                    main.mnuDeleteAllPaymentinBatch.PerformClick()
                End Using
            End Sub)

        Assert.Equal({"100-02|2"}, Rows("ParcelNumber, BatchNumber", "Payments"))
        ' Both batch-1 payments on 100-01, 100 and 50, are removed, bringing it back to 1000.
        ' 100-02 keeps 1000 - 200 = 800.
        Assert.Equal({1000, 800}, {Balance("100-01"), Balance("100-02")})
    End Sub

    <Fact>
    Public Sub ViewABatchPreviewsTheBatchReport()
        NewDesk("100-01")
        Pay("100-01", 100, "7001")
        Dim shown As New List(Of String)

        Run(Sub()
                Using main = MainWindow()
                    ChooseBatch(1)
                    Preview(shown)
                    main.mnuPrintBatch.PerformClick()
                End Using
            End Sub)

        Assert.Contains("Selection: {Payments.BatchNumber} = 1 AND {Payments.AmountPaid} <> 0", shown.Single())
    End Sub

    <Fact>
    Public Sub CloseAndPrintCurrentBatchOpensTheNextBatch()
        NewDesk("100-01")
        Pay("100-01", 100, "7001")
        Dim status As New List(Of String)

        Run(Sub()
                Using main = MainWindow()
                    ' The first close is confirmed, and the next batch becomes current.
                    Say("Yes")
                    main.mnuCloseAndPrintBatch.PerformClick()
                    status.Add(main.StatusBar1.Panels(0).Text)
                    ' Batch 2 has no payments, so after the confirmation a refusal message is
                    ' expected. The current batch then stays at 2.
                    Say("Yes")
                    Say("OK")
                    main.mnuCloseAndPrintBatch.PerformClick()
                    status.Add(main.StatusBar1.Panels(0).Text)
                End Using
            End Sub)

        Assert.Equal({"Close and print batch 1", "Close and print batch 2", "You cannot close a batch that does not have payments in it."}, Messages)
        Assert.Equal({"Current Batch: 2", "Current Batch: 2"}, status)
        Assert.Equal(2, Scalar("Select BatchNumber From SystemSettings"))
    End Sub

    <Fact>
    Public Sub DepositListTotalsEachCheckAndListsCash()
        NewDesk("100-01", "100-02", "100-03")
        Pay("100-01", 100, "CASH")
        Pay("100-02", 200, "555")
        Pay("100-03", 300, "555")
        Dim shown As New List(Of String)

        Run(Sub()
                Using main = MainWindow()
                    ChooseBatch(1)
                    Preview(shown)
                    main.mnuDepositList.PerformClick()
                End Using
            End Sub)

        ' Cash is listed on its own line, while the two checks numbered 555 are totalled, 200 +
        ' 300 = 500, on one line under receipt 2.
        Assert.Equal({"CASH|100|1", "555|500|2"}, Rows("CheckNumber, AmountPaid, ReceiptNumber", "DepositList Order By ReceiptNumber"))
        Assert.StartsWith("Report: Deposit", shown.Single())
    End Sub

    <Fact>
    Public Sub EditParcelsSavesTheTypedFigures()
        NewDesk("100-01")

        Run(Sub()
                Using main = MainWindow()
                    SelectParcels(main, "100-01")
                    ' The password InputBox opens before the edit form. The two Yes answers
                    ' confirm the save.
                    Type("800-555-0199")
                    Answer("frmEditParcels", Sub(f)
                                                 Dim e As frmEditParcels = f
                                                 e.txtBalanceDue.Text = "750"
                                                 e.txtTaxAmount.Text = "900"
                                                 e.btnOK.PerformClick()
                                             End Sub)
                    Say("Yes")
                    Say("Yes")
                    main.mnuEditParcels.PerformClick()
                End Using
            End Sub)

        Assert.Equal({"750|900"}, Rows("BalanceDue, TaxAmount", "Parcels"))

        ' A site that sets its own password no longer lets the built-in one in.
        Dim passwords = PropertyTaxCollection.My.MySettings.Default.EditParcelsPasswords
        Dim builtIn = passwords.Cast(Of String)().ToArray()
        passwords.Clear()
        passwords.Add("town hall")
        Try
            Run(Sub()
                    Using main = MainWindow()
                        SelectParcels(main, "100-01")
                        Type("800-555-0199")
                        Say("OK")
                        main.mnuEditParcels.PerformClick()
                    End Using
                End Sub)
        Finally
            passwords.Clear()
            passwords.AddRange(builtIn)
        End Try
        ' Messages still holds the message from the first run, so the refusal is checked with
        ' Contains.
        Assert.Contains("Invalid Password", Messages)
    End Sub

    <Fact>
    Public Sub MultipleAddressChangesOpensEachParcelUntilReturnToSearch()
        NewDesk("100-01", "100-02", "100-03")

        Run(Sub()
                Using main = MainWindow()
                    main.btnSelectAll.PerformClick()
                    OnParcel(Sub(p)
                                 p.txtAddress1.Text = "9 Elm St"
                                 p.btnSaveNewAddress.PerformClick()
                                 ' Cancelling after the save moves on to the next selected parcel.
                                 ' Return to Search on the second parcel ends the loop, so the
                                 ' third parcel is never opened.
                                 p.btnCancelParcel.PerformClick()
                             End Sub)
                    Say("OK")
                    OnParcel(Sub(p) p.btnReturnToSearch.PerformClick())
                    main.mnuMultipleAddressChanges.PerformClick()
                End Using
            End Sub)

        Assert.Equal({"100-01|9 Elm St"}, Rows("ParcelNumber, NewAddress1", "ChangedAddresses"))
        ' Only the first parcel's address changes. The others keep the "1 Main St" that AddParcel
        ' gave them.
        Assert.Equal({"9 Elm St", "1 Main St", "1 Main St"}, Rows("Address1", "Parcels Order By ParcelNumber"))
    End Sub

    ' The rules the jobs rest on.

    <Fact>
    Public Sub PostingIsRefusedWhenTheEntryIsWrong()
        NewDesk("100-01")

        Run(Sub()
                Using main = MainWindow()
                    SelectParcels(main, "100-01")
                    OnParcel(Sub(p)
                                 ' Three wrong entries are tried in turn, each refused by its own
                                 ' message: a blank paid-by, a date after today, and an
                                 ' overpayment of 30.
                                 p.txtPaidBy.Text = ""
                                 p.btnPost.PerformClick()
                                 p.txtPaidBy.Text = "ANN"
                                 p.dtReceiptDate.Value = Date.Today.AddDays(1)
                                 p.btnPost.PerformClick()
                                 p.dtReceiptDate.Value = Date.Today
                                 p.txtAmountPaid.Text = "1030"
                                 p.btnPost.PerformClick()
                                 p.btnCancelParcel.PerformClick()
                             End Sub)
                    Say("OK")
                    Say("OK")
                    ' A refund of 10 against an overpayment of 30 does not add up. After the
                    ' message, the dialog is cancelled.
                    Answer("frmOverpayment", Sub(f)
                                                 Dim o As frmOverpayment = f
                                                 o.txtRefundAmount.Text = "10"
                                                 o.btnOK.PerformClick()
                                                 o.btnCancel.PerformClick()
                                             End Sub)
                    Say("OK")
                    main.btnProcess.PerformClick()
                End Using
            End Sub)

        Assert.Equal({"Paid by cannot be blank", "The receipt date cannot be later than today", "The pet amount and the refund amount must be equal to the overpayment amount."}, Messages)
        Assert.Equal(0, Scalar("Select Count(*) From Payments"))
        ' Refused posts take no receipt number, so the counter stays at 1.
        Assert.Equal(1, Scalar("Select ReceiptNumber From SystemSettings"))
    End Sub

    <Fact>
    Public Sub TransactionDateFollowsThePostmarkAndTheJanuaryPostDate()
        NewDesk("100-01")
        ' The January post date is set to day 5. The expected dates below show receipts dated up
        ' to February 5 being counted on January 31.
        Execute("Update SystemSettings Set UseJanPostDate = True, JanPostDate = 5")
        PropertyTaxCollection.modSettings.LoadServerSettings()
        ' Last year's dates are used so none of them is later than today, which the post check
        ' refuses.
        Dim y As Integer = Date.Today.Year - 1

        Run(Sub()
                For Each entry In {(New Date(y, 1, 10), True), (New Date(y, 2, 5), False), (New Date(y, 2, 6), False)}
                    gcParcelToProcess = "100-01"
                    ' The parcel window is shown without a dialog and disposed by Using, so only
                    ' the nested dialogs need answers. It reads the parcel from gcParcelToProcess.
                    Using p As New frmProcess
                        p.Show()
                        p.txtAmountPaid.Text = "10"
                        p.dtReceiptDate.Value = entry.Item1
                        p.chkPostMarkDecember.Checked = entry.Item2
                        p.btnPost.PerformClick()
                    End Using
                Next
                ' The batch editor lists the batch named by this global, here batch 1, which holds
                ' the three payments.
                gnSelectedBatchNumber = 1
                Using e As New frmEditBatch
                    e.Show()
                    Answer("frmPayment", Sub(f)
                                             ' Unticking the December postmark on the January 10
                                             ' payment is expected to leave its transaction date
                                             ' at January 10.
                                             CType(f, frmPayment).chkPMD.Checked = False
                                             CType(f, frmPayment).btnOK.PerformClick()
                                         End Sub)
                    e.lstPayments.Items(0).Selected = True
                    e.btnEditPayment.PerformClick()
                End Using
            End Sub)
        ' A database from an older version gets the dates it lacks when it is opened.
        Execute("Insert Into Payments (ParcelNumber, ReceiptDate, PostMarkDecember) Values ('100-01', #3/15/" & y & "#, False)")
        Execute("Insert Into Payments (ParcelNumber, ReceiptDate, PostMarkDecember) Values ('100-01', #2/3/" & y & "#, False)")
        ' Reopening the schema on the current database fills in the transaction dates of rows
        ' inserted without one.
        PropertyTaxCollection.modDatabase.CheckDbSchema(ConnectionString(LocalSettings.DatabasePath))

        Assert.Equal({New Date(y, 1, 10), New Date(y, 2, 5), New Date(y, 2, 6), New Date(y, 3, 15), New Date(y, 2, 3)}, Rows("ReceiptDate", "Payments Order By PaymentID").Select(Function(d) CDate(d)))
        ' January 10 stays, February 5 and February 3 become January 31, and February 6 and March
        ' 15 stay as they are.
        Assert.Equal({New Date(y, 1, 10), New Date(y, 1, 31), New Date(y, 2, 6), New Date(y, 3, 15), New Date(y, 1, 31)}, Rows("TransactionDate", "Payments Order By PaymentID").Select(Function(d) CDate(d)))
    End Sub

    <Fact>
    Public Sub BalanceDueIsTheBillLessTaxPaidNetOfRefundsAndOtherAmounts()
        NewDesk("100-01")
        ' The bill comes to 1000 - 100 + 50 + 25 = 975: the lottery credit is taken off, and a
        ' special assessment and another tax are added.
        Execute("Update Parcels Set LotteryCreditClaimed = 100, SpecialAssessmentTax3 = 50, PWMTax2 = 25")
        ' This payment counts 500 - 20 refund - 10 other = 470 as tax paid. The pet payment of 15
        ' and the empty row add nothing.
        CreatePayment("100-01", "ANN", "1", 500, 1, 1, Date.Today, Date.Today, "N/A", "ABC", 20, "CHECK", 10, "Fee", False, "")
        CreatePayment("100-01", "ANN", "1", 15, 1, 1, Date.Today, Date.Today, "DOG", "ABC", 0, "", 0, "", False, "")
        Execute("Insert Into Payments (ParcelNumber, BatchNumber) Values ('100-01', 1)")
        RecalculateBalanceDue("100-01")
        Dim shown As String = ""

        Run(Sub()
                gcParcelToProcess = "100-01"
                Using p As New frmProcess
                    p.Show()
                    shown = p.lblTotalTaxBill.Text & " " & p.lblTotalPaid.Text & " " & p.lblBalanceDue.Text
                End Using
            End Sub)

        Assert.Equal(505, Balance("100-01"))
        ' The balance due is 975 - 470 = 505, both in the window and in the Parcels table.
        Assert.Equal("$975.00 $470.00 $505.00", shown)
    End Sub

End Class
