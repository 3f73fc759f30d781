' Decides from session flags whether menu entries of a given kind are shown.
Imports SOLLARAWeb.BancoDeDados

Partial Class Paginas_Menu
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Tipo 0 to 2 each read a session flag, which is False when the key is missing; every other
    ''' value shows the entry.
    ''' </summary>
    Protected Function TestaMenu(ByVal Tipo As Integer) As Boolean

        Select Case Tipo

            Case 0

                Return CBool(Session("UsuarioAltera"))

            Case 1

                Return CBool(Session("SolicitacoesWeb"))

            Case 2

                Return CBool(Session("ModWeb_BloqDataFechamento"))

            Case Else

                Return True

        End Select

    End Function

End Class
