Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Web.SessionState
Imports Cylaza.Mediware.CAS.Domain

''' <summary>
''' The doctor picker's source, mapped to DoctorSearch.ashx in web.config: the signed-in hospital's
''' doctors whose names hold the text typed (term), active ones only unless the hospital is central
''' (as the save looks them up), as JSON label (name) and value (code) pairs.
''' </summary>
Public Class OP_DoctorSearch
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        Call New GenFunction().CheckSession()
        Dim criteria As New Criteria
        Dim hospitalSetting As HospitalSettingsDto = New SettingsBLL().GetHospitalSettings()
        If Not (hospitalSetting Is Nothing) AndAlso Not hospitalSetting.CentralHospital Then criteria.Add("Active", "=", "Y", "AND ")
        criteria.Add("DocName", "ILIKE", "%" & context.Request.QueryString("term") & "%", "")
        Dim doctors As DataTable = New DoctorBLL().RetrieveAsDt(criteria, context.Session("HoCode"))
        context.Response.ContentType = "application/json"
        context.Response.Write(New JavaScriptSerializer().Serialize(From row In doctors.AsEnumerable() Select New With {.label = row("DOC_NAME"), .value = row("DO_CODE")}))
    End Sub

End Class
