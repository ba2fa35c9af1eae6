' Records where an export file should be written: either the literal marker "Desktop" or a path
' typed in or chosen through a save dialog. The choice is exposed through ExportLoc after the form
' closes. SetButtons recomputes which controls are usable whenever the radio choice or the path
' text changes. Cancel closes without touching ExportLoc, so callers see whatever value it already
' held.
Option Strict Off
Option Explicit On
Friend Class frmFileExport
    Inherits System.Windows.Forms.Form

    Dim exportLocation As String
	Private Sub cmdExportFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExportFile.Click
		'set location where file is to be exported
		If obDesktop.Checked = True Then
			ExportLoc = "Desktop"
		Else
			ExportLoc = txtPath.Text
		End If

		' With Other chosen and an empty path, ExportLoc becomes empty and the form stays open.
		If ExportLoc <> vbNullString Then Me.Close()
		
    End Sub
	
	Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
		
		'this brings up the file saving options.
		
		If gcExportType = "COUNTY" Then
            ' Any other gcExportType leaves the dialog's filter and suggested file name unchanged.
            cdSaveFile.Filter = "MUNIPMT (MUNIPMT*.dat)|MUNIPMT*.dat|MUNIPMT (*.dat)|*.dat|All files (*.*)|*.*"
            cdSaveFile.FileName = "MUNIPMT.dat"
        ElseIf gcExportType = "3RDPARTY" Then
            cdSaveFile.Filter = "3RDPARTY (3RDPARTY*.dat)|3RDPARTY*.dat|3RDPARTY (*.dat)|*.dat|All files (*.*)|*.*"
            cdSaveFile.FileName = "3RDPARTY.dat"
        End If
		cdSaveFile.OverwritePrompt = True
        ' Cancelling the dialog leaves the current path text as it was.
        If cdSaveFile.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        If Trim(cdSaveFile.FileName) <> "" Then
            txtPath.Text = cdSaveFile.FileName
        End If

    End Sub
	
	Private Sub frmExportFile_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		SetButtons() ' radio button and button code.
	End Sub
	
	Private Sub SetButtons()
		'enable/diable buttons and radio buttons
        txtPath.Enabled = obOther.Checked
        cmdBrowse.Enabled = obOther.Checked
        ' The string comparison is true for any non-empty text, e.g. "C:\a.dat" > "" is True.
        cmdExportFile.Enabled = obDesktop.Checked Or txtPath.Text > ""
    End Sub
	
	Private Sub obFloppy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles obDesktop.CheckedChanged
        Dim rbSender As System.Windows.Forms.RadioButton = CType(eventSender, System.Windows.Forms.RadioButton)
        ' CheckedChanged fires for both the button being cleared and the one being set; the
        ' Checked test makes SetButtons run once per switch, for the newly selected button.
        If rbSender.Checked Then SetButtons()
		
	End Sub
	
	Private Sub obOther_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles obOther.CheckedChanged
        Dim rbSender As System.Windows.Forms.RadioButton = CType(eventSender, System.Windows.Forms.RadioButton)
        If rbSender.Checked Then SetButtons()
		
	End Sub
	
	Private Sub txtPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPath.TextChanged
		SetButtons()
	End Sub
	
	Public Property ExportLoc() As String
		Get
			ExportLoc = exportLocation
		End Get
		Set(ByVal Value As String)
			exportLocation = Value
		End Set
	End Property

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
