Imports System.Net
Imports System.Net.Mail

''' <summary>
''' Warning e-mails, sent over SMTP with the settings of configs: EmailServidorSMTP, EmailPortaSMTP, EmailUsarSSL,
''' EmailUsuario, EmailSenha, EmailRemetente and EmailDestinatarios (addresses separated by ";").
''' </summary>
Class Emails

    ''' <summary>
    ''' Every setting is read again on each call, so a change in configs takes effect on the next
    ''' e-mail. No connection is kept between calls.
    ''' </summary>
    Public Sub Enviar(ByVal Assunto As String, ByVal Corpo As String, ByVal Anexos() As String)
        Dim dados As New Dados
        Dim servidor = dados.LerConfig("EmailServidorSMTP")
        Dim destinatarios = dados.LerConfig("EmailDestinatarios")

        Dim porta = dados.LerConfig("EmailPortaSMTP")
        ' An empty EmailPortaSMTP falls back to port 25. Any other text goes through
        ' Integer.Parse, which throws if the text is not a whole number.
        Using cliente As New SmtpClient(servidor, If(porta = "", 25, Integer.Parse(porta)))
            ' The comparison ignores case, so "true", "True" and "TRUE" all turn SSL on. Any other
            ' value, including empty, leaves it off.
            cliente.EnableSsl = dados.LerConfig("EmailUsarSSL").ToUpper = "TRUE"
            ' Credentials are set only when a user is configured. With no user, the client sends
            ' without logging in.
            If dados.LerConfig("EmailUsuario") <> "" Then
                cliente.Credentials = New NetworkCredential(dados.LerConfig("EmailUsuario"), dados.LerConfig("EmailSenha"))
            End If
            Dim remetente = dados.LerConfig("EmailRemetente")
            Using msg As New MailMessage()
                msg.From = New MailAddress(If(remetente = "", destinatarios.Split(";"c)(0).Trim, remetente))
                For Each d In destinatarios.Split(";"c)
                    ' Blank entries, such as the one after a trailing ";", are skipped.
                    If d.Trim <> "" Then msg.To.Add(d.Trim)
                Next
                msg.Subject = Assunto
                msg.Body = Corpo
                If Anexos IsNot Nothing Then
                    For Each a In Anexos
                        ' Each entry is a file path. The attachments belong to msg and are
                        ' released when its Using block ends.
                        msg.Attachments.Add(New Attachment(a))
                    Next
                End If
                cliente.Send(msg)
            End Using
        End Using
    End Sub

End Class
