' Lets the user choose an existing Property Tax database or create one from a blank template, and
' saves the choice. Load fills the path box from My.Settings.Database. The Open Existing and
' Create New buttons only change that box. Only OK stores the path, plus a previous-year path
' beside it, through LocalSettings. New databases are copied from the Data folder under the
' application base directory, either into a shared documents folder or into a folder the user
' picks, and an existing database is never overwritten.
Imports System.IO
Public Class frmDBSetup


    Private Sub frmDBSetup_Load(ByVal sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtDatabasePath.Text = My.Settings.Database
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        ' The blank template is copied from the Data folder beside the application, so a database
        ' path there is refused. This check runs before the empty check, but an empty path never
        ' matches it. Path.Combine gives the folder with the system's own separator.
        If txtDatabasePath.Text.StartsWith(Path.Combine(Application.StartupPath, "Data")) Then
            MessageBox.Show("This directory is for support purposes only.  Please use a different path.", "Unsupported Path")
        ElseIf String.IsNullOrEmpty(txtDatabasePath.Text) Then
            MessageBox.Show("There is no database selected.  Please select a data path.")
        Else
            LocalSettings.DatabasePath = txtDatabasePath.Text
            ' IIf evaluates every argument, but the Else branch guarantees a non-empty path. For
            ' C:\Tax\PropertyTaxCollection.mdb this gives
            ' C:\Tax\PropertyTaxCollectionPrevYear.mdb. At a root, GetDirectoryName returns C:\,
            ' and TrimEnd removes its separator so the result is not C:\\.
            LocalSettings.PreviousYearDatabasePath = IIf( _
                String.IsNullOrEmpty(LocalSettings.DatabasePath), _
                String.Empty, _
                String.Format("{0}\PropertyTaxCollectionPrevYear.mdb", Path.GetDirectoryName(LocalSettings.DatabasePath).TrimEnd(Path.DirectorySeparatorChar)))
            ' Runs only after both paths are assigned, so both are saved together.
            SaveLocalSettings()
            ' Setting DialogResult closes the modal form and returns OK to the caller.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
     
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOpenExisting_Click(ByVal sender As System.Object, e As System.EventArgs) Handles btnOpenExisting.Click

        Dim dlgOpen As New OpenFileDialog

        With dlgOpen
            ' Only files named exactly PropertyTaxCollection.mdb are offered, so the chosen path
            ' always ends in that name.
            .Filter = "Property Tax Database|PropertyTaxCollection.mdb"
            .Title = "Select existing database location"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtDatabasePath.Text = .FileName
            End If
        End With

    End Sub

    ''' <summary>
    ''' Windows major version 5 takes the shared folder from ALLUSERSPROFILE and version 6 from
    ''' PUBLIC. Any other version throws, and nothing in btnCreateNew_Click catches it.
    ''' </summary>
    Private Function GetCommonDocs() As String
        Dim os As Version = Environment.OSVersion.Version

        If os.Major = 5 Then
            Return String.Format("{0}\Documents\PropertyTaxData", Environment.GetEnvironmentVariable("ALLUSERSPROFILE"))
        ElseIf os.Major = 6 Then
            Return String.Format("{0}\Documents\PropertyTaxData", Environment.GetEnvironmentVariable("PUBLIC"))
        Else
            '  This operating system is not supported
            Throw New Exception("This operating system is not supported.")
        End If

    End Function

    Private Sub btnCreateNew_Click(sender As Object, e As System.EventArgs) Handles btnCreateNew.Click
        Dim userDocs As DirectoryInfo
        Dim newDBFile As FileInfo

        If optLocalAllUsers.Checked Then
            userDocs = New DirectoryInfo(GetCommonDocs())
            If userDocs.Exists = False Then
                userDocs.Create()
            End If

            ' TrimEnd keeps a trailing separator in FullName from doubling when the file name is
            ' appended.
            newDBFile = New FileInfo(userDocs.FullName.TrimEnd(Path.DirectorySeparatorChar) & "\PropertyTaxCollection.mdb")
            ' File.Copy would throw on an existing target, so this check gives a message and
            ' leaves the existing database untouched.
            If newDBFile.Exists = True Then
                MessageBox.Show("A Property Tax database already exists in this location.", "Database Exists!", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            File.Copy(String.Format("{0}\Data\PropertyTaxCollection.mdb", AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)), newDBFile.FullName)
            txtDatabasePath.Text = newDBFile.FullName
            ' Resets the copy's attributes, such as read-only inherited from the template, so the
            ' database can be written.
            File.SetAttributes(newDBFile.FullName, FileAttributes.Normal)
        Else
            Dim dlg As New FolderBrowserDialog

            dlg.Description = "Select new database location"
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Same guard as the shared-folder branch. Cancelling the folder dialog leaves the
                ' path box unchanged.
                If File.Exists(String.Format("{0}\PropertyTaxCollection.mdb", dlg.SelectedPath.TrimEnd(Path.DirectorySeparatorChar))) Then
                    MessageBox.Show("A Property Tax database already exists in this location.", "Database Exists!", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                File.Copy(String.Format("{0}\Data\PropertyTaxCollection.mdb", AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)), _
                      String.Format("{0}\PropertyTaxCollection.mdb", dlg.SelectedPath.TrimEnd(Path.DirectorySeparatorChar)))
                txtDatabasePath.Text = String.Format("{0}\PropertyTaxCollection.mdb", dlg.SelectedPath.TrimEnd(Path.DirectorySeparatorChar))
            End If

        End If

    End Sub
End Class
