' Runs the agent as its own process on a private Xvfb display (Debian xvfb) and looks at its
' windows with xdotool (Debian xdotool): Mono names each control's X window after its text.
' The runtime is linked under the program's name, as start-agente.sh does, so that the
' single-instance check finds the process by name.
Public Class Tela
    Implements IDisposable

    Public ReadOnly Display As String
    ''' <summary>
    ''' A unique temporary folder per fixture, holding the renamed runtime.
    ''' </summary>
    Public ReadOnly Pasta As String = Path.Combine(Path.GetTempPath(), "agente-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly xvfb As Process

    Public Sub New()
        ' -displayfd 1 makes Xvfb pick a free display number and print it on standard output.
        ' -nolisten tcp keeps it local.
        xvfb = Process.Start(New ProcessStartInfo("Xvfb", "-displayfd 1 -screen 0 800x600x24 -nolisten tcp") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Display = ":" & xvfb.StandardOutput.ReadLine().Trim()
        Directory.CreateDirectory(Pasta)
        ' Copies the running runtime's executable under the program's name. WaitForExit ensures
        ' the copy exists before Iniciar runs it.
        Process.Start("cp", Process.GetCurrentProcess().MainModule.FileName & " " & Path.Combine(Pasta, "Ponto4Online_Agente")).WaitForExit()
    End Sub

    Public Function Iniciar(args As String) As Process
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Ponto4Online_Agente.exe")
        ' The copied runtime gets the quoted path of the agent's exe as its first argument,
        ' followed by the test's arguments.
        Dim psi As New ProcessStartInfo(Path.Combine(Pasta, "Ponto4Online_Agente"), """" & exe & """ " & args) With {.UseShellExecute = False}
        psi.EnvironmentVariables("DISPLAY") = Display
        ' Has Mono map file paths regardless of case and separator.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(psi)
    End Function

    ' Ids of the windows whose name is exactly texto (visible ones only, unless todas).
    Public Function Janelas(texto As String, Optional todas As Boolean = False) As String()
        ' Builds "search [--onlyvisible ]--name "^text$"". Regex.Escape and the anchors make the
        ' name match exactly, so the dots in "Verificando..." are literal.
        Dim psi As New ProcessStartInfo("xdotool", If(todas, "", "--onlyvisible ").Insert(0, "search ") & "--name ""^" & Text.RegularExpressions.Regex.Escape(texto) & "$""") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("DISPLAY") = Display
        Dim p = Process.Start(psi)
        Dim saida = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' xdotool prints one window id per line, so no match yields an empty array.
        Return saida.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Public Function Espera(texto As String, Optional todas As Boolean = False) As Boolean
        ' 60 tries, 250 ms apart: up to about 15 s.
        For i = 1 To 60
            If Janelas(texto, todas).Length > 0 Then Return True
            Threading.Thread.Sleep(250)
        Next
        Return False
    End Function

    Public Sub Clica(texto As String)
        Assert.True(Espera(texto), texto)
        ' Moves the pointer 5 pixels into the first matching window and presses button 1.
        Dim psi As New ProcessStartInfo("xdotool", "mousemove --window " & Janelas(texto)(0) & " 5 5 click 1") With {.UseShellExecute = False}
        psi.EnvironmentVariables("DISPLAY") = Display
        Process.Start(psi).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kills the display server and removes the folder with the copied runtime.
        xvfb.Kill()
        Directory.Delete(Pasta, True)
    End Sub
End Class

Public Class AgenteTests
    Implements IClassFixture(Of Tela)

    Private Const JANELA As String = "Agente do Online - Ponto 4"
    Private ReadOnly tela As Tela

    Public Sub New(t As Tela)
        tela = t
    End Sub

    Private Sub Com(args As String, teste As Action(Of Process))
        Dim p = tela.Iniciar(args)
        Try
            ' todas is True because with argument "1" the window exists without being visible.
            Assert.True(tela.Espera(JANELA, True), "window created")
            teste(p)
        Finally
            ' Waits for the process to be gone so the next test's start is not taken for a second
            ' copy by the single-instance check.
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
            Threading.Thread.Sleep(500)
        End Try
    End Sub

    ' The error message of a service call: a message box, closed with OK.
    Private Sub Mensagem()
        ' Clicking OK must close the box, so no window named "OK" may remain afterwards.
        tela.Clica("OK")
        Threading.Thread.Sleep(500)
        Assert.Empty(tela.Janelas("OK"))
    End Sub

    <Fact>
    Public Sub Argumento1_IniciaNaBandeja()
        Com("1", Sub(p)
                     Threading.Thread.Sleep(2000)
                     ' The window exists, since Com found it, but none is visible, and the process
                     ' keeps running.
                     Assert.Empty(tela.Janelas(JANELA))
                     Assert.False(p.HasExited)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SemArgumento_MostraJanela_StatusFicaVerificando()
        Com("", Sub(p)
                    Assert.True(tela.Espera(JANELA))
                    Threading.Thread.Sleep(2000)
                    ' After 2 s the status label still shows "Verificando...".
                    Assert.Single(tela.Janelas("Verificando..."))
                End Sub)
    End Sub

    <Fact>
    Public Sub SegundaCopia_Recusa()
        Com("", Sub(p)
                    Assert.True(tela.Espera(JANELA))
                    Dim segunda = tela.Iniciar("")
                    Assert.True(tela.Espera("OK"))
                    ' The refused copy shows only its box, and the first copy's window stays the
                    ' only main window.
                    Assert.Single(tela.Janelas(JANELA))
                    Mensagem()
                    ' The second copy exits within 5 s once its box is closed.
                    Assert.True(segunda.WaitForExit(5000))
                    Assert.False(p.HasExited)
                End Sub)
    End Sub

    <Fact>
    Public Sub IniciarParar_MostramErroDoServico()
        Com("", Sub(p)
                    tela.Clica("Iniciar")
                    Mensagem()
                    tela.Clica("Parar")
                    Mensagem()
                    ' After both error boxes the status is still "Verificando...".
                    Assert.Single(tela.Janelas("Verificando..."))
                End Sub)
    End Sub

    <Fact>
    Public Sub Configurar_MostraErroEPainel()
        Com("", Sub(p)
                    tela.Clica("Configurar")
                    Mensagem()
                    tela.Clica("Fechar")
                    Mensagem()
                    ' Closing the panel, after its error box, leaves no "Fechar" window.
                    Assert.Empty(tela.Janelas("Fechar"))
                End Sub)
    End Sub
End Class
