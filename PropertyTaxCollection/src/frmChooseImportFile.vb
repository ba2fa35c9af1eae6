Option Explicit On

Imports System.IO
Public Class frmChooseImportFile

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        OpenFileDialog1.ShowDialog()
        ' An empty FileName or a missing file makes Import return False, which re-enables the button; otherwise it
        ' stays disabled.
        DisableScreen()
        If Not Import(OpenFileDialog1.FileName) Then
            EnableScreen()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' False for an empty path or a missing file (after the message).
    ''' </summary>
    Private Function Import(ByVal FilePath As String) As Boolean
        If FilePath <> "" Then
            Dim fInfo As New System.IO.FileInfo(FilePath)

            If fInfo.Exists Then
                ' Set before closing so the caller can read the path after OK.
                gcImportFile = FilePath
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                gnRetVal = MsgBox("The file does not exist", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Import File")
                Return False
            End If
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub DisableScreen()
        btnBrowse.Enabled = False
    End Sub
    Private Sub EnableScreen()
        btnBrowse.Enabled = True
    End Sub

    Private Sub frmChooseImportFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
