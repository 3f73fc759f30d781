' Monitors and controls the Windows service named "Ponto4Online" from a form that can hide in the
' notification area. Load creates the shared mServiceController, and every later handler uses it:
' the timer polls its status, and the buttons start or stop it. The start mode is read and written
' through the WMI Win32_Service object of the same name. mTimer.Tag keeps the last status seen, so
' the screen is redrawn only when the status changes. Polling stops when the form is minimized or
' closing, and resumes when the tray icon is double-clicked.
Imports System.Threading
Imports System.Management

Public Class frmAGENTE

    ''' <summary>
    ''' Start only sends the request. The buttons change when a later tick sees StartPending or
    ''' Running. Any failure, such as the service already running or missing rights, gives the same
    ''' message.
    ''' </summary>
    Private Sub btnINICIAR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnINICIAR.Click
        Try
            mServiceController.Start()
        Catch ex As Exception
            MsgBox(Traducao.TraduzPalavra("Houve um erro ao iniciar o serviço", False, False), MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub frmAGENTE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Polling stops so no tick runs against a form that is closing.
        mTimer.Stop()
    End Sub

    Private Sub frmAGENTE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        AjustaTela()

        'Se existir alguma instância de minha aplicação aberta...
        If Process.GetProcessesByName("Ponto4Online_Agente").Length > 1 Then
            MsgBox(Traducao.TraduzPalavra("Este programa já está aberto neste computador", False, False), MsgBoxStyle.Critical)
            End
        End If

        ' The order matters: btnCONFIG_Click and btnCONFIG_FECHAR_Click take index 0 as automatic
        ' and index 1 as manual.
        With cmbINICIAR.Items
            .Clear()
            .Add(Traducao.TraduzPalavra("Automático", False, False))
            .Add(Traducao.TraduzPalavra("Manual", False, False))
        End With
        ' The panel is only positioned here. It becomes visible only through btnCONFIG_Click.
        pnlCONFIG.Location = New Point(12, 12)

        'Seta o texto e icone do mNotifyIcon
        mNotifyIcon.Icon = Me.Icon
        mNotifyIcon.Text = Me.Text

        ' The constructor takes the name without closing a handle first (setting ServiceName on an
        ' open controller closes it, which Mono does not implement).
        mServiceController = New ServiceProcess.ServiceController("Ponto4Online")
    End Sub

    ''' <summary>
    ''' The title suffix is appended after the whole screen has been translated by TraduzTela.
    ''' </summary>
    Private Sub AjustaTela()
        Traducao.TraduzTela(Me, Nothing, False, False)
        Me.Text &= " - " & Traducao.TraduzPalavra("Ponto 4", False, False)
        lblSTATUS.Text = Traducao.TraduzPalavra("Verificando", False, False) & "..."
    End Sub

    ''' <summary>
    ''' The timer is stopped while the status is read and started again at the end, so each interval
    ''' counts from the end of the previous check. Shown also calls this directly with Nothing
    ''' arguments. Any exception, such as the service not being installed, is swallowed. In that
    ''' case the screen keeps its last text, "Verificando..." at first, and polling goes on.
    ''' </summary>
    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mTimer.Tick
        mTimer.Stop()

        'Efetua a busca do servico...
        Try
            'Acha o serviço
            mServiceController.Refresh()

            'Se o status não mudou, não faz nada...
            If IsNothing(mTimer.Tag) OrElse Not mTimer.Tag.Equals(mServiceController.Status) Then

                ' Both pending states disable both buttons. Paused enables both. The
                ' status-communication link is enabled only while Running. An unchanged Tag skips
                ' this block, so the controls keep their last settings.
                Select Case mServiceController.Status
                    Case ServiceProcess.ServiceControllerStatus.ContinuePending
                        lblSTATUS.Text = Traducao.TraduzPalavra("Continuando", False, False) & "..."
                        imgSTATUS.Image = My.Resources.servico_aguarde
                        btnINICIAR.Enabled = False
                        btnPARAR.Enabled = False
                        lnkSTATUS_COMU.Enabled = False
                    Case ServiceProcess.ServiceControllerStatus.Paused
                        lblSTATUS.Text = Traducao.TraduzPalavra("Pausa", False, False)
                        imgSTATUS.Image = My.Resources.servico_parado
                        btnINICIAR.Enabled = True
                        btnPARAR.Enabled = True
                        lnkSTATUS_COMU.Enabled = False
                    Case ServiceProcess.ServiceControllerStatus.PausePending
                        lblSTATUS.Text = Traducao.TraduzPalavra("Pausando", False, False) & "..."
                        imgSTATUS.Image = My.Resources.servico_aguarde
                        btnINICIAR.Enabled = False
                        btnPARAR.Enabled = False
                        lnkSTATUS_COMU.Enabled = False
                    Case ServiceProcess.ServiceControllerStatus.Running
                        lblSTATUS.Text = Traducao.TraduzPalavra("Em execução", False, False)
                        imgSTATUS.Image = My.Resources.servico_iniciado
                        btnINICIAR.Enabled = False
                        btnPARAR.Enabled = True
                        lnkSTATUS_COMU.Enabled = True
                    Case ServiceProcess.ServiceControllerStatus.StartPending
                        lblSTATUS.Text = Traducao.TraduzPalavra("Iniciando", False, False) & "..."
                        imgSTATUS.Image = My.Resources.servico_aguarde
                        btnINICIAR.Enabled = False
                        btnPARAR.Enabled = False
                        lnkSTATUS_COMU.Enabled = False
                    Case ServiceProcess.ServiceControllerStatus.Stopped
                        lblSTATUS.Text = Traducao.TraduzPalavra("Parado", False, False)
                        imgSTATUS.Image = My.Resources.servico_parado
                        btnINICIAR.Enabled = True
                        btnPARAR.Enabled = False
                        lnkSTATUS_COMU.Enabled = False
                    Case ServiceProcess.ServiceControllerStatus.StopPending
                        lblSTATUS.Text = Traducao.TraduzPalavra("Parando", False, False) & "..."
                        imgSTATUS.Image = My.Resources.servico_aguarde
                        btnINICIAR.Enabled = False
                        btnPARAR.Enabled = False
                        lnkSTATUS_COMU.Enabled = False
                End Select

                'Guarda o estado atual, para comparação no próximo tick...
                mTimer.Tag = mServiceController.Status

            End If

        Catch ex As Exception
            'nao faz nada
        End Try


        'reinicia o timer
        mTimer.Start()
    End Sub

    ''' <summary>
    ''' The button is disabled at once. The next tick that sees a new status sets both buttons from
    ''' it.
    ''' </summary>
    Private Sub btnPARAR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPARAR.Click
        Try
            mServiceController.Stop()
            btnPARAR.Enabled = False
        Catch ex As Exception
            MsgBox(Traducao.TraduzPalavra("Houve um erro ao parar o serviço", False, False), MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub mNotifyIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mNotifyIcon.MouseDoubleClick
        ' Polling resumes from the stored Tag, so the controls are redrawn only if the status
        ' changed while the form was hidden.
        mTimer.Start()
        Me.Visible = True
        Me.WindowState = FormWindowState.Normal
        Me.Focus()
    End Sub

    Private Sub frmAGENTE_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Minimizing hides the window entirely. The tray icon is then the only way back, through
        ' its double-click handler.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = False
            mTimer.Stop()
        End If
    End Sub

    Private Sub frmAGENTE_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim iniciarMinimizado As Boolean
        ' Any argument beginning with "1", such as "1" or "10", starts the form minimized. A later
        ' argument can't undo it.
        For Each arg As String In My.Application.CommandLineArgs
            If arg.ToLower.StartsWith("1") Then
                iniciarMinimizado = True
            End If
        Next

        ' Without an argument starting with "1" the window stays open with an immediate status
        ' refresh. With one, the form goes to the tray through the Resize handler, which also stops
        ' polling.
        If Not iniciarMinimizado Then
            ' Calling the handler directly shows the status at once, instead of waiting one
            ' interval.
            mTimer_Tick(Nothing, Nothing)
            mTimer.Start()
        Else
            Me.WindowState = FormWindowState.Minimized
            frmAGENTE_Resize(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' The WMI object path is built from the controller's ServiceName, so it always names the same
    ''' service the timer polls.
    ''' </summary>
    Private Sub btnCONFIG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCONFIG.Click
        Cursor.Current = Cursors.WaitCursor
        btnCONFIG.Enabled = False

        Try
            ' Nothing is chosen unless the mode loads as one of the two the combo offers.
            cmbINICIAR.SelectedIndex = -1
            Using servico As New ManagementObject("Win32_Service.Name='" & mServiceController.ServiceName & "'")
                ' Win32_Service reports "Auto" here, while ChangeStartMode below expects "Automatic".
                ' Any other mode, such as Disabled, leaves the combo with nothing chosen.
                Select Case servico.Properties("StartMode").Value.ToString
                    Case "Auto"
                        cmbINICIAR.SelectedIndex = 0
                    Case "Manual"
                        cmbINICIAR.SelectedIndex = 1
                End Select
            End Using
        Catch ex As Exception
            MsgBox(Traducao.TraduzPalavra("Houve um erro ao carregar informações do serviço", False, False), MsgBoxStyle.Critical)
        End Try

        ' The panel opens even after a read error, with nothing selected in the combo.
        pnlCONFIG.Visible = True
        btnCONFIG.Enabled = True
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnCONFIG_FECHAR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCONFIG_FECHAR.Click
        Cursor.Current = Cursors.WaitCursor
        btnCONFIG_FECHAR.Enabled = False

        Try
            Using servico As New ManagementObject("Win32_Service.Name='" & mServiceController.ServiceName & "'")
                ' ChangeStartMode takes a single argument, so the array has one slot. It stays
                ' Nothing when no mode is selected, which skips the call.
                Dim inParams(0) As Object
                ' Index 0 means automatic and 1 manual; with nothing selected (-1) the start mode
                ' is left as it is.
                Select Case cmbINICIAR.SelectedIndex
                    Case 0
                        inParams(0) = "Automatic"
                    Case 1
                        inParams(0) = "Manual"
                End Select
                ' ChangeStartMode answers 0 when the mode was changed.
                If inParams(0) IsNot Nothing AndAlso CInt(servico.InvokeMethod("ChangeStartMode", inParams)) <> 0 Then
                    MsgBox(Traducao.TraduzPalavra("Houve um erro ao configurar o serviço", False, False), MsgBoxStyle.Critical)
                End If
                ' Put writes the object back even when no mode was chosen or ChangeStartMode
                ' failed.
                servico.Put()
            End Using
        Catch ex As Exception
            MsgBox(Traducao.TraduzPalavra("Houve um erro ao configurar o serviço", False, False), MsgBoxStyle.Critical)
        End Try

        btnCONFIG_FECHAR.Enabled = True
        ' The panel closes whatever the outcome, so a failed change must be retried by reopening
        ' it.
        pnlCONFIG.Visible = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub lnkSTATUS_COMU_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSTATUS_COMU.LinkClicked
        'Remove os status anteriores
        For Each p As Process In Process.GetProcessesByName("StatusComunicacao")
            ' Every running copy of the status window is ended first, so only the one started
            ' below remains.
            p.Kill()
        Next

        Dim StatusComunicacaoPath As String = Application.StartupPath
        ' The separator is added only when missing, so the path never ends up with a doubled
        ' backslash.
        If Not StatusComunicacaoPath.EndsWith("\") Then
            StatusComunicacaoPath &= "\"
        End If
        StatusComunicacaoPath &= "StatusComunicacao.exe"

        ' The program is started from this application's own folder, not from the current
        ' directory.
        Process.Start(StatusComunicacaoPath)
    End Sub

End Class
