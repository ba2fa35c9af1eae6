''' <summary>
''' Shows the program's change log in a list view. When the form loads it builds a HistoryList,
''' whose constructor fills itself with version and change pairs, and copies each pair into a row.
''' HistoryItem just holds one parsed version and its description. Rows keep the order in which the
''' constructor adds them, newest first, and a version that is listed more than once gives one row
''' per change.
''' </summary>
Public Class frmHistory

    ''' <summary>
    ''' Runs once on load and appends rows to whatever lstHistory already holds.
    ''' </summary>
    Private Sub frmHistory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim l As New HistoryList
        For Each h As HistoryItem In l
            ' The version goes in the first column and the change text in its sub-item. For
            ' example, "3.2.60" parses and then prints back as "3.2.60".
            Dim li As New ListViewItem(h.Version.ToString)
            li.SubItems.Add(h.Change)
            lstHistory.Items.Add(li)
        Next
    End Sub
End Class

Public Class HistoryItem
    Public Version As Version
    Public Change As String

    Public Sub New(v As Version, c As String)
        Version = v
        Change = c
    End Sub
End Class

Public Class HistoryList
    Inherits System.ComponentModel.BindingList(Of HistoryItem)

    ''' <summary>
    ''' Each version string must parse as System.Version. A malformed one, such as a single number
    ''' or one containing letters, makes this constructor throw, and the history form then fails to
    ''' load.
    ''' </summary>
    Public Sub New()
        Add("3.2.60", "Fixed breaking issue with lottery credit export.")
        Add("3.2.59", "Improved control scaling for users with dpi setting greater than 100%.")
        Add("3.2.58", "Added print receipt to pdf.")
        Add("3.2.58", "Fixed focus of cursor on multiple payment screen.")
        Add("3.2.41", "Updated address change report to DevExpress Reports.")
        Add("3.2.40", "Changed line under Address Change report heading.")
        Add("3.2.39", "Added additional fix for missing TransactionDate.")
        Add("3.2.35", "Fixed transaction date issue when using post & return button.")
        Add("3.2.35", "Changed bottom margin on address changes report.")
        Add("3.2.34", "Added database schema check to opening of previous year's database.")
        Add("3.2.33", "Added wildcard to beginning of partial parcel search.")
        Add("3.2.31", "Fixed post mark december transaction date issue.")
        Add("3.2.30", "Added ability to switch batch edit bill / parcel number")
        Add("3.2.29", "Fixed import from web refund issue.")
        Add("3.2.28", "Fixed pet type designation on web import which caused issues with county export.")
        Add("3.2.27", "Fixed transaction date error in web import.")
        Add("3.2.26", "Added transaction date to payments table.")
        Add("3.2.24", "Added bank import functionality.")
        Add("3.2.22", "Fixed string conversion error in setup.")
        Add("3.2.22", "Added code to default receipt date in January for February payments.")
        Add("3.2.21", "Added support for January posting date in February.")
        Add("3.2.20", "Fixed eof or bof is true error exiting setup.")
        Add("3.2.20", "Fixed missing last row of mailing label report.")
        Add("3.2.20", "Set auto update to be invisible to user unless an update is available.")
        Add("3.2.18", "Added auto update feature.")
        Add("3.2.17", "Changed internal code for handling reports.")
        Add("3.2.16", "Fixed switching to and from previous year data.")
        Add("3.2.15", "Fixed creation of previous year data during data import.")
        Add("3.2.12", "Removed decimal from lottery credit in export file.")
        Add("3.2.11", "Removed decimal from export file.")
        Add("3.2.10", "Fixed process screen to only disable installment radio buttons when balance due is less than the smallest payment.")
        Add("3.2.9", "Added payment row to batch -1 during import when amount paid > 0")
        Add("3.2.8", "Reduced balance due when amount paid value is > 0 in import.")
        Add("3.2.5", "Excluded lotery tax credit payment rows from edit batch screen.")
    End Sub

    ''' <summary>
    ''' This overload adds straight to the wrapped list instead of going through BindingList's
    ''' insert logic, so no ListChanged event is raised for these entries.
    ''' </summary>
    Private Sub Add(v As String, c As String)
        Items.Add(New HistoryItem(New Version(v), c))
    End Sub
End Class
