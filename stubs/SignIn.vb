Imports System.Web

''' <summary>
''' Stand-in for the hospital's sign-in, which is not rebuilt here (~/SignIn.aspx). It asks for a
''' user code, a hospital code and an outlet code, puts them in the session and returns to ReturnUrl.
''' </summary>
Public Class SignIn
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal oContext As HttpContext) Implements IHttpHandler.ProcessRequest
        If oContext.Request.HttpMethod = "POST" Then
            For Each sKey In {"UserCode", "HoCode", "OutletCode"}
                oContext.Session(sKey) = oContext.Request.Form(sKey)
            Next
            oContext.Response.Redirect(If(oContext.Request("ReturnUrl"), "~/IP/BedShift.aspx"))
        Else
            oContext.Response.Write("<!DOCTYPE html><html><head><title>Sign in (stand-in)</title></head><body><form method=""post""><h3>Sign in (stand-in)</h3>" &
                                    "<p>User code <input name=""UserCode"" placeholder=""U1"" /></p><p>Hospital code <input name=""HoCode"" placeholder=""HO1"" /></p>" &
                                    "<p>Outlet code <input name=""OutletCode"" placeholder=""OUT1"" /></p><p><input type=""submit"" value=""Sign in"" /></p></form></body></html>")
        End If
    End Sub
End Class
