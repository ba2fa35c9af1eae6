Imports System.IO
Public Class frmDBBackup

    Private Sub frmDBBackup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetButtons()
    End Sub

    Private Sub SetButtons()
        txtFolder.Enabled = optFolder.Checked
        btnBrowse.Enabled = optFolder.Checked
        btnBackup.Enabled = optDesktop.Checked Or Trim(txtFolder.Text) <> ""
    End Sub

    Private Sub Choice_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesktop.CheckedChanged, optFolder.CheckedChanged, txtFolder.TextChanged
        SetButtons()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If dlgFolder.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtFolder.Text = dlgFolder.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Backup gets the bare Desktop folder (it adds the file name itself) or, for another folder,
    ''' the full path of PropertyTaxCollection.mdb in it. The folder is made if it is missing. On a
    ''' failed copy Backup has told the user and the dialog stays open.
    ''' </summary>
    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Dim folder As String
        Dim destination As String

        If optDesktop.Checked Then
            folder = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            destination = folder
        Else
            folder = Trim(txtFolder.Text).TrimEnd("\"c, "/"c)
            destination = folder & "\PropertyTaxCollection.mdb"
        End If

        Try
            Directory.CreateDirectory(folder)
        Catch ex As Exception
            gnRetVal = MsgBox("The folder " & folder & " cannot be used: " & ex.Message, MsgBoxStyle.Exclamation, "Property Tax Collection")
            Exit Sub
        End Try

        ' The year-end file BackupDisk1 in the same folder carries this and last year's records.
        If chkYears.Checked AndAlso Not BackupYears(folder & "\BackupDisk1") Then Exit Sub
        If Backup(destination) Then
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
