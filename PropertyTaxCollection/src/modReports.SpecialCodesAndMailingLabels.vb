' Fills scratch report tables from the Parcels table and prints them through Crystal Reports
' layouts: a tax escrow listing for hand-picked parcels, and mailing labels chosen by picked
' parcels, property type, zip range or street address. Each report routine follows the same order:
' delete all rows from its scratch table, open an empty updatable recordset on it, copy one row
' per source parcel, close it, then load the .rpt layout through CreateReport and pass it to
' PrintReport. The four label routines share the MailingLabelsReport table and the
' MailingLabels.rpt layout, so each run replaces the previous run's labels. Three of them drop
' consecutive duplicate labels, which depends on the sort order of their queries.
Imports System.Data.SqlClient
Imports ADODB
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Module modReports

	''' <summary>
	''' Returns True when the code is numeric and, after trimming, falls in 1 through 10 inclusive;
	''' the string "10" is converted to a number for the comparison. Non-numeric input reaches the
	''' end without a Return and yields the Boolean default, False. Examples: " 7" gives True, "11"
	''' gives False, "A" gives False, and "7.6" is rounded by CInt to 8 and gives True.
	''' </summary>
	Private Function SpecialCodes1to10(SpecialCode As String) As Boolean
        '****************************************************
        'Is this a Special Code between 1 and 10
        'Sept 12/2007
        '****************************************************
        If IsNumeric(SpecialCode) Then
            If CInt(Trim(SpecialCode)) >= 1 And CInt(Trim(SpecialCode)) <= "10" Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds one row per parcel number in the list box, in list order, then prints the tax escrow
    ''' listing. The list box is only read.
    ''' </summary>
    Public Sub TaxEscrowListBySelectedParcelsReport(ByRef lbSelectedParcels As ListBox)
        'Oct 26/2006
        Dim rst As New Recordset
        Dim rst1 As New Recordset
        Dim b As Integer
        Dim strSQL As String
		Dim rpt As ReportDocument

        'empty the table
		strSQL = "Delete From TaxEscrowListBySelectedParcelsReport;"
		' Clears the scratch table first so the report shows only this run's parcels;
		' adExecuteNoRecords skips building a result set.
		cnn.Execute(strSQL, , CommandTypeEnum.adCmdText + ExecuteOptionEnum.adExecuteNoRecords)

		strSQL = "Select * From TaxEscrowListBySelectedParcelsReport Where 1=2;"
		' The 1=2 filter returns no rows, giving an empty updatable recordset with the table's
		' columns, ready for AddNew without loading existing data.
		rst.Open(strSQL, cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

		'fill it with the data from the customer table
		For b = 0 To lbSelectedParcels.Items.Count - 1
			' Single quotes in the parcel number are doubled so they stay inside the SQL literal,
			' e.g. AB'1 becomes AB''1. The first row returned for that number is the one copied.
			strSQL = "Select * From Parcels Where ParcelNumber = '" & Replace(CStr(lbSelectedParcels.Items(b)), "'", "''") & "';"
			rst1 = cnn.Execute(strSQL)
			rst.AddNew()
			rst.Fields("ParcelNumber").Value = rst1.Fields("ParcelNumber").Value
			rst.Fields("BillNumber").Value = rst1.Fields("BillNumber").Value
            ' Name is the first 29 characters of FirstName, a space, then the full LastName.
            rst.Fields("Name").Value = Left(rst1.Fields("FirstName").Value, 29) & " " & rst1.Fields("LastName").Value
            rst.Fields("PhysicalAddress").Value = rst1.Fields("PhysicalAddress").Value
			rst.Fields("FirstInstallment").Value = rst1.Fields("FirstPayment").Value
            ' NetTax adds the base tax, both PWM taxes and all ten special assessments, then
            ' subtracts the lottery credit. Example: 1000 tax + 50 PWM + 150 in assessments - 100
            ' credit gives 1100.
            rst.Fields("NetTax").Value = rst1.Fields("TaxAmount").Value + rst1.Fields("PWMTax1").Value + rst1.Fields("PWMTax2").Value + rst1.Fields("SpecialAssessmentTax1").Value + rst1.Fields("SpecialAssessmentTax2").Value + rst1.Fields("SpecialAssessmentTax3").Value + rst1.Fields("SpecialAssessmentTax4").Value + rst1.Fields("SpecialAssessmentTax5").Value + rst1.Fields("SpecialAssessmentTax6").Value + rst1.Fields("SpecialAssessmentTax7").Value + rst1.Fields("SpecialAssessmentTax8").Value + rst1.Fields("SpecialAssessmentTax9").Value + rst1.Fields("SpecialAssessmentTax10").Value - rst1.Fields("LotteryCreditClaimed").Value
			' The paid amount is derived rather than read: NetTax minus the remaining balance, so
			' 1100 net with 300 due shows 900 paid. NetTax must already be set on the row above.
			rst.Fields("TaxPaid").Value = rst.Fields("NetTax").Value - rst1.Fields("BalanceDue").Value
			rst.Fields("BalanceDue").Value = rst1.Fields("BalanceDue").Value
			' Update writes the row; rst1 is closed on each pass because the next iteration
			' reassigns it.
			rst.Update()
			rst1.Close()
		Next

		rst.Close()
		rst = Nothing

		strSQL = "Select * From TaxEscrowListBySelectedParcelsReport;"
		rst1 = cnn.Execute(strSQL)
		rst1.Close()
		rst1 = Nothing

        rpt = CreateReport("TaxEscrowListBySelectedParcels.rpt")
        PrintReport(rpt)
    End Sub

    ''' <summary>
    ''' Writes one label per selected parcel in list order with no duplicate filtering, so two
    ''' selected parcels with the same owner and address give two labels.
    ''' </summary>
    Public Sub MailingLabelsBySelectedParcelsReport(ByRef lbSelectedParcels As ListBox)
        '************************************************************************
        'Prints mailing labels by the parcels selected in frmParcelSelect
        'Dec 28/2006
        '************************************************************************
        Dim rst As New Recordset
        Dim rst1 As New Recordset
        Dim i As Integer
        Dim strSQL As String
        Dim strName As String
        Dim rpt As ReportDocument

        'empty the table
        strSQL = "Delete From MailingLabelsReport;"
        cnn.Execute(strSQL, , CommandTypeEnum.adCmdText + ExecuteOptionEnum.adExecuteNoRecords)

        strSQL = "Select * From MailingLabelsReport Where 1=2;"
        rst.Open(strSQL, cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        'fill it with the data from the customer table
        For i = 0 To lbSelectedParcels.Items.Count - 1
            strSQL = "Select * From Parcels Where ParcelNumber = '" & Replace(CStr(lbSelectedParcels.Items(i)), "'", "''") & "';"
            rst1 = cnn.Execute(strSQL)
            rst.AddNew()
            ' The label name is LastName, a comma, then at most 28 characters of FirstName,
            ' trimmed. With an empty FirstName, "Smith, " trims to "Smith," and the next line
            ' removes the trailing comma to give "Smith".
            strName = Trim(rst1.Fields("LastName").Value & ", " & Left(rst1.Fields("FirstName").Value, 28))
            If Right(strName, 1) = "," Then strName = Left(strName, Len(strName) - 1)
            rst.Fields("Name").Value = strName
            rst.Fields("Address1").Value = rst1.Fields("Address1").Value
            rst.Fields("Address2").Value = rst1.Fields("Address2").Value
            ' City, state and zip are joined on one line as City, ST Zip.
            rst.Fields("CityStateZip").Value = rst1.Fields("City").Value & ", " & rst1.Fields("State").Value & " " & rst1.Fields("Zip").Value
            rst.Update()
            rst1.Close()
        Next

        rst.Close()

        strSQL = "Select * From MailingLabelsReport;"
        rst1 = cnn.Execute(strSQL)
        rst1.Close()
        rst1 = Nothing

        rpt = CreateReport("MailingLabels.rpt")
        PrintReport(rpt)
    End Sub

    ''' <summary>
    ''' Asks for a property type, then writes one label per distinct owner name and address among
    ''' parcels whose PR column equals that type.
    ''' </summary>
    Public Sub MailingLabelsByProperyTypeReport()
        'Dec 28/2006 - prints labels for a property type

        Dim frmPT As Form
        Dim rst As New Recordset
        Dim rst1 As New Recordset
        Dim LastName As String
        Dim Address1 As String
        Dim Address2 As String
        Dim CityStateZip As String
        Dim Name As String
        Dim strSQL As String
        Dim rpt As ReportDocument

        frmPT = New frmSelectPropertyType
        frmPT.ShowDialog()

        ' Cancelling the dialog exits before the scratch table is touched, so existing label rows
        ' stay; the form is disposed on both paths.
        If frmPT.DialogResult <> DialogResult.OK Then
            frmPT.Dispose()
            Exit Sub
        End If
        frmPT.Dispose()

        ' Sentinel values stand for the previously written label; "-1" ensures the first parcel is
        ' written unless its fields hold exactly that text.
        LastName = "-1"
        Address1 = "-1"
        Address2 = "-1"
        CityStateZip = "-1"

        'empty the name and address table
        strSQL = "Delete From MailingLabelsReport;"
        rst = cnn.Execute(strSQL)

        ' gcPropertyType is read here after the dialog closes. Sorting by name and then the
        ' address parts places parcels that would give identical labels next to each other, which
        ' the duplicate check below depends on.
        strSQL = "Select * From Parcels Where PR = '" & Replace(gcPropertyType, "'", "''") & "' Order By LastName, FirstName, Address1, Address2, City, State, Zip;"
        rst1 = cnn.Execute(strSQL)

        strSQL = "Select * From MailingLabelsReport Where 1=2;"
        rst.Open(strSQL, cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        Do While Not rst1.EOF
            rst.AddNew()
            Name = Trim(rst1.Fields("LastName").Value & ", " & Left(rst1.Fields("FirstName").Value, 28))
            If Right(Name, 1) = "," Then Name = Left(Name, Len(Name) - 1)
            rst.Fields("Name").Value = Name
            rst.Fields("Address1").Value = rst1.Fields("Address1").Value
            rst.Fields("Address2").Value = rst1.Fields("Address2").Value
            rst.Fields("CityStateZip").Value = rst1.Fields("City").Value & ", " & rst1.Fields("State").Value & " " & rst1.Fields("Zip").Value

            ' If every label field matches the previous row, the pending AddNew is cancelled
            ' instead of written. Example: two parcels owned by Smith, John at 12 Main St sort
            ' together and produce one label. Only the immediately preceding row is compared, so
            ' this relies on the ORDER BY.
            If rst.Fields("Name").Value = LastName And rst.Fields("Address1").Value = Address1 And rst.Fields("Address2").Value = Address2 And rst.Fields("CityStateZip").Value = CityStateZip Then
                rst.CancelUpdate()
            Else
                rst.Update()
            End If

            LastName = rst.Fields("Name").Value
            Address1 = rst.Fields("Address1").Value
            Address2 = rst.Fields("Address2").Value
            CityStateZip = rst.Fields("CityStateZip").Value

            rst1.MoveNext()
        Loop

        rst.Close()
        rst1.Close()

        strSQL = "Select * From MailingLabelsReport;"
        rst1 = cnn.Execute(strSQL)
        rst1.Close()
        rst1 = Nothing

        rpt = CreateReport("MailingLabels.rpt")
        PrintReport(rpt)
    End Sub

    ''' <summary>
    ''' Same flow as the property type version, but selects parcels whose first five zip characters
    ''' fall between gcZipStart and gcZipEnd, which are read after the frmZipRange dialog returns
    ''' OK.
    ''' </summary>
    Public Sub MailingLabelsByZipRange()
        'Dec 28/2006 - prints labels for a zip code range

        Dim frmZ As Form
        Dim rst As New Recordset
        Dim rst1 As New Recordset
        Dim LastName As String
        Dim Address1 As String
        Dim Address2 As String
        Dim CityStateZip As String
        Dim Name As String
        Dim strSQL As String
        Dim rpt As ReportDocument

        frmZ = New frmZipRange
        frmZ.ShowDialog()

        If frmZ.DialogResult <> DialogResult.OK Then
            frmZ.Dispose()
            Exit Sub
        End If
        frmZ.Dispose()

        LastName = "-1"
        Address1 = "-1"
        Address2 = "-1"
        CityStateZip = "-1"

        'empty the name and address table
        strSQL = "Delete From MailingLabelsReport;"
        cnn.Execute(strSQL, , CommandTypeEnum.adCmdText + ExecuteOptionEnum.adExecuteNoRecords)

        ' The range test compares text, not numbers, and both bounds are inclusive: with start
        ' 53000 and end 53999, a zip of 53703-1234 is cut to 53703 and included.
        strSQL = "Select * From Parcels Where left(Zip,5) >= '" & Replace(gcZipStart, "'", "''") & "' and left(Zip,5) <= '" & Replace(gcZipEnd, "'", "''") & "' Order By LastName, FirstName, Address1, Address2, City, State, Zip;"
        rst1 = cnn.Execute(strSQL)

        strSQL = "Select * From MailingLabelsReport Where 1=2;"
        rst.Open(strSQL, cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        Do While Not rst1.EOF
            rst.AddNew()
            Name = Trim(rst1.Fields("LastName").Value & ", " & Left(rst1.Fields("FirstName").Value, 28))
            If Right(Name, 1) = "," Then Name = Left(Name, Len(Name) - 1)
            rst.Fields("Name").Value = Name
            rst.Fields("Address1").Value = rst1.Fields("Address1").Value
            rst.Fields("Address2").Value = rst1.Fields("Address2").Value
            rst.Fields("CityStateZip").Value = rst1.Fields("City").Value & ", " & rst1.Fields("State").Value & " " & rst1.Fields("Zip").Value

            ' Drops a label identical to the one before it, as in the property type report.
            If rst.Fields("Name").Value = LastName And rst.Fields("Address1").Value = Address1 And rst.Fields("Address2").Value = Address2 And rst.Fields("CityStateZip").Value = CityStateZip Then
                rst.CancelUpdate()
            Else
                rst.Update()
            End If

            LastName = rst.Fields("Name").Value
            Address1 = rst.Fields("Address1").Value
            Address2 = rst.Fields("Address2").Value
            CityStateZip = rst.Fields("CityStateZip").Value

            rst1.MoveNext()
        Loop

        rst.Close()
        rst1.Close()

        strSQL = "Select * From MailingLabelsReport;"
        rst1 = cnn.Execute(strSQL)
        rst1.Close()
        rst1 = Nothing

        rpt = CreateReport("MailingLabels.rpt")
        PrintReport(rpt)
    End Sub

    ''' <summary>
    ''' Prompts for street text and writes labels for parcels whose Address1 contains it anywhere,
    ''' removing consecutive duplicate labels.
    ''' </summary>
    Public Sub MailingLabelsByAddress1Report()
		Dim Address As String
		Dim rst As New Recordset
		Dim rst1 As New Recordset
		Dim LastName As String
		Dim Address1 As String
		Dim Address2 As String
		Dim CityStateZip As String
		Dim Name As String
        Dim strSQL As String
        Dim rpt As ReportDocument

		Address = Trim(InputBox("Enter the street address", "Address 1"))
		' A blank entry or a cancelled prompt gives an empty string and exits before the scratch
		' table is cleared.
		If Address = "" Then Exit Sub

        LastName = "-1"
        Address1 = "-1"
        Address2 = "-1"
        CityStateZip = "-1"

        'empty the name and address table
        strSQL = "Delete From MailingLabelsReport;"
        rst = cnn.Execute(strSQL)

        ' The text is wrapped in % wildcards for a contains match, so Main also matches Mainsail
        ' Rd; quotes are doubled as in the other queries.
        strSQL = "Select * From Parcels Where Address1 Like '%" & Replace(Address, "'", "''") & "%' Order By LastName, FirstName, Address1, Address2, City, State, Zip;"
        rst1 = cnn.Execute(strSQL)

        strSQL = "Select * From MailingLabelsReport Where 1=2;"
        rst.Open(strSQL, cnn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        Do While Not rst1.EOF
            rst.AddNew()
            Name = Trim(rst1.Fields("LastName").Value & ", " & Left(rst1.Fields("FirstName").Value, 28))
            If Right(Name, 1) = "," Then Name = Left(Name, Len(Name) - 1)
            rst.Fields("Name").Value = Name
            rst.Fields("Address1").Value = rst1.Fields("Address1").Value
            rst.Fields("Address2").Value = rst1.Fields("Address2").Value
            rst.Fields("CityStateZip").Value = rst1.Fields("City").Value & ", " & rst1.Fields("State").Value & " " & rst1.Fields("Zip").Value

            ' Same consecutive duplicate check as the property type and zip range reports.
            If rst.Fields("Name").Value = LastName And rst.Fields("Address1").Value = Address1 And rst.Fields("Address2").Value = Address2 And rst.Fields("CityStateZip").Value = CityStateZip Then
                rst.CancelUpdate()
            Else
                rst.Update()
            End If

            LastName = rst.Fields("Name").Value
            Address1 = rst.Fields("Address1").Value
            Address2 = rst.Fields("Address2").Value
            CityStateZip = rst.Fields("CityStateZip").Value

            rst1.MoveNext()
        Loop

        rst.Close()
        rst1.Close()

        strSQL = "Select * From MailingLabelsReport;"
        rst1 = cnn.Execute(strSQL)
        rst1.Close()
        rst1 = Nothing

        ' Uses the same MailingLabels.rpt layout as the other three label routines.
        rpt = CreateReport("MailingLabels.rpt")
        PrintReport(rpt)
    End Sub
End Module
