Imports System.Web.Script.Serialization
Imports Cylaza.Sysatro.CAS.Core

''' <summary>
''' ~/IP/IPAjaxRequest.aspx, the in-patient module's request page: answers the page scripts'
''' requests (ReqType) with the rows of the data layer as JSON.
''' </summary>
Public Class IP_IPAjaxRequest
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oInPatientBLL As New InPatientBLL
        Dim oDt As New DataTable
        Select Case Request("ReqType")
            Case "IP_GetRoomTypeBS"
                oDt = oInPatientBLL.GetRoomTypes(Request("rcCode"), Request("MhCode"))
            Case "IP_GetBedListBS"
                oDt = oInPatientBLL.GetShiftToBeds(Request("MhCode"))
        End Select
        Response.ContentType = "application/json"
        Response.Write(New JavaScriptSerializer().Serialize(oDt.AsEnumerable().Select(Function(oRow) oDt.Columns.Cast(Of DataColumn)().ToDictionary(Function(oCol) oCol.ColumnName, Function(oCol) oRow(oCol)))))
    End Sub
End Class
