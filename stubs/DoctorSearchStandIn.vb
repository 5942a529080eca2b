Imports System.Web
Imports System.Web.Script.Serialization
Imports Cylaza.Mediware.CAS.Domain

''' <summary>
''' STAND-IN for the hospital program's doctor search, which fills the declaring doctor's code
''' (hdndocode) on the death entry page. Answers IP/DoctorSearch.ashx?name=TEXT with the doctors whose
''' name holds TEXT (case-insensitive), as JSON [{"Code":..,"Name":..}]. Registered in web.config as an
''' HTTP handler.
''' </summary>
Public Class DoctorSearchStandIn
    Implements IHttpHandler

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim found As DataTable = DataAccess.Query("SELECT do_code, doc_name FROM doctor WHERE strpos(lower(doc_name), lower(@p0)) > 0 ORDER BY doc_name",
                                                  If(context.Request.QueryString("name"), ""))
        context.Response.ContentType = "application/json"
        context.Response.Write(New JavaScriptSerializer().Serialize(
            found.Rows.Cast(Of DataRow).Select(Function(row) New With {.Code = row("do_code"), .Name = row("doc_name")})))
    End Sub

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property
End Class
