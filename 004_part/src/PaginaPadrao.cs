/*
 * Base page whose error handler logs the last server exception through Gerais.GravaErro in the
 * parent folder, then redirects to pgErro.aspx with the message on one line.
 */
using System;
using System.Web;
using System.Web.UI;

public class PaginaPadrao : System.Web.UI.Page {
    public PaginaPadrao() {
        Error += new EventHandler(MeuPage_Error);
    }

    private void MeuPage_Error(object sender, EventArgs e) {
        Exception exc = Server.GetLastError();

        Gerais gerais = new Gerais(Server.MapPath("..\\"));
        gerais.GravaErro(exc);

        Response.Redirect("pgErro.aspx?msg=" + Server.UrlEncode(exc.Message.Replace("\r\n", " ")));
    }
}
