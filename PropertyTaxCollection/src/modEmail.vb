Imports System.Net.Mail


Module modEmail

    Dim mail As New System.Net.Mail.MailMessage()

    Public Sub MultipleRecipients(ByVal pathToAttachment As String)

        'Validates that mail from and to values are present and that no Enter value is present
        If modMain.AutoEmailSettings.MailFrom.Contains("Enter") Or modMain.AutoEmailSettings.MailFrom.Length <= 0 Or modMain.AutoEmailSettings.MailTo.Contains("Enter") Or modMain.AutoEmailSettings.MailTo.Trim().Length <= 0 Then
            ' MailFrom and MailTo are checked here. Any value containing "Enter" counts as an unedited
            ' placeholder.
            MsgBox("The auto email fields in the System Setup are not correct, please adjust accordingly.", , "AUTO EMAIL ERROR")
            Return
        End If

        'Starts a fresh message so recipients and attachments of an earlier call are not sent again
        mail = New System.Net.Mail.MailMessage()
        Try

        mail.From = New MailAddress(modMain.AutoEmailSettings.MailFrom)

        ' MailTo may hold several addresses separated by commas.
        mail.To.Add(modMain.AutoEmailSettings.MailTo)

        If Not modMain.AutoEmailSettings.MailCC.Contains("Enter") AndAlso modMain.AutoEmailSettings.MailCC.Trim().Length > 0 Then
            mail.CC.Add(modMain.AutoEmailSettings.MailCC)
        End If

        mail.Subject = modMain.AutoEmailSettings.MailSubject
        mail.Body = modMain.AutoEmailSettings.MailBody

        'Adds the attachment file to the email
        mail.Attachments.Add(New System.Net.Mail.Attachment(pathToAttachment))

        ' Exceptions from Send are not caught here and reach the caller. The message has already
        ' been built by this point.
        If Not modMain.AutoEmailSettings.MailSmtpClient.Contains("Enter") Then
            Using smtp As New SmtpClient(modMain.AutoEmailSettings.MailSmtpClient)
                smtp.Send(mail)
            End Using
        Else
            MsgBox("The Smtp server value is not correct, please see your system admin for assistance.", , "SMTP ERROR")
            Return
        End If

        Finally
            mail.Dispose()
        End Try

    End Sub

End Module
