Imports System.IO
''' <summary>
''' Lets the user restore the working database from the Desktop or from a chosen backup file.
''' SetButtons enables the file box and Browse only for the file option, and Restore only once a
''' source exists; every option switch or text edit reruns it. After a Yes confirmation the copy
''' runs, and the dialog closes with OK only when it succeeds.
''' </summary>
Public Class frmDBRestore

    Private Sub frmDBRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetButtons()
    End Sub

    Private Sub SetButtons()
        txtFile.Enabled = optFile.Checked
        btnBrowse.Enabled = optFile.Checked
        ' A path of only blanks keeps Restore disabled.
        btnRestore.Enabled = optDesktop.Checked Or Trim(txtFile.Text) <> ""
    End Sub

    Private Sub Choice_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesktop.CheckedChanged, optFile.CheckedChanged, txtFile.TextChanged
        SetButtons()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If dlgOpenFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtFile.Text = dlgOpenFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' Restore gets the bare Desktop folder (it looks for PropertyTaxCollection.mdb there itself)
    ''' or the full path of the chosen backup file, and copies it over the working database.
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim source As String

        If optDesktop.Checked Then
            source = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Else
            ' Surrounding blanks are trimmed, so a pasted path with spaces still matches.
            source = Trim(txtFile.Text)
            ' A missing file stops here with the dialog still open.
            If Not File.Exists(source) Then
                gnRetVal = MsgBox("The backup file " & source & " does not exist.", MsgBoxStyle.Exclamation, "Property Tax Collection")
                Exit Sub
            End If
        End If

        gnRetVal = MsgBox("The current database will be replaced by the backup. Continue?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Property Tax Collection")
        If gnRetVal = vbNo Then Exit Sub

        ' A year-end file (BackupDisk1, see frmDBBackup) is read record by record into both years.
        If If(Path.GetFileName(source).StartsWith("BackupDisk"), RestoreYears(source), Restore(source)) Then
            ' A failed restore skips this, so the dialog stays open for another try.
            MsgBox("Restore Successful!", vbOKOnly, "Restore Database Message")
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
