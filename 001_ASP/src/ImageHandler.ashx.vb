Imports System.Web

''' <summary>
''' ~/Paginas/ImageHandler.ashx?id=N, the source of DadosUsuario's imgFoto: the employee's photo stored in
''' funcionarios.foto, or the blank placeholder ~/Imagens/sem_foto.gif when there is none.
''' </summary>
Public Class ImageHandler
    Implements IHttpHandler

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim Foto As Object = DBNull.Value
        Using Resultado As DataTable = New BancoDeDados(context.Server.MapPath("..\")).RetornaTabela("select foto from funcionarios where id = @p0", CInt(context.Request.QueryString("id")))
            If Resultado.Rows.Count > 0 Then Foto = Resultado.Rows(0).Item("foto")
        End Using

        If Foto Is DBNull.Value Then
            context.Response.ContentType = "image/gif"
            context.Response.WriteFile(context.Server.MapPath("~/Imagens/sem_foto.gif"))
        Else
            context.Response.ContentType = "image/jpeg"
            context.Response.BinaryWrite(CType(Foto, Byte()))
        End If
    End Sub

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property
End Class
