Imports Cylaza.Sysatro.CAS.Core
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class NS_DietPendingList
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents divLoadMessage As Global.System.Web.UI.UpdateProgress
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents lblmessage As Global.System.Web.UI.WebControls.Label
    Protected WithEvents grdPatientsDiet As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents DivData As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btSave As Global.System.Web.UI.HtmlControls.HtmlButton
    Protected WithEvents hdnPatientNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnIpNo As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents DietPending As Global.System.Web.UI.HtmlControls.HtmlForm

    Private _InPatDietBooking As New InPatDietBookingBLL
    Private _dietBooking As New InPatDietBookingDto
    Private _dtPatientDiet As DataTable

    ''' <summary>
    ''' Runs only on the first request: it copies the Pt_No and IpNo query values into the hidden
    ''' fields, which carry them into later postbacks where the query values are not read again.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            _dietBooking.PatientNo = Request.QueryString("Pt_No").ToString
            _dietBooking.InPatNo = Request.QueryString("IpNo").ToString

            hdnPatientNo.Value = Request.QueryString("Pt_No").ToString
            hdnIpNo.Value = Request.QueryString("IpNo").ToString
            GetAllPatientDiet()
        End If
    End Sub

    ''' <summary>
    ''' Loads the pending diet rows for the patient and IP numbers held in the hidden fields and
    ''' binds them to the grid, so it works on the first load and on every postback. When the result
    ''' is Nothing or has no rows, the grid is still bound (showing its empty state) and the save
    ''' button is disabled.
    ''' </summary>
    Public Sub GetAllPatientDiet()
        ' Page fields are rebuilt on each request, so this table is refilled here on every call;
        ' the row-bound handler reads it while DataBind runs.
        _dtPatientDiet = _InPatDietBooking.getDietPendingList(hdnPatientNo.Value, hdnIpNo.Value)
        If _dtPatientDiet IsNot Nothing AndAlso _dtPatientDiet.Rows.Count > 0 Then
            grdPatientsDiet.DataSource = _dtPatientDiet
            grdPatientsDiet.DataBind()
            lblmessage.Visible = False
            btSave.Disabled = False
        Else
            grdPatientsDiet.DataSource = _dtPatientDiet
            grdPatientsDiet.DataBind()
            btSave.Disabled = True
        End If
    End Sub

    ''' <summary>
    ''' The table is not kept between requests, so a page change sets the new index and then fetches
    ''' and rebinds the whole list.
    ''' </summary>
    Protected Sub grdPatientsDiet_PageIndexChanging(sender As Object, e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdPatientsDiet.PageIndexChanging
        grdPatientsDiet.PageIndex = e.NewPageIndex
        GetAllPatientDiet()
    End Sub

    ''' <summary>
    ''' Collects every checked grid row into a DietItem marked "Y" with today's date and the session
    ''' user, then saves them all in one call. The outcome is shown through a client script: a save
    ''' message, a failure message, or a warning when nothing was checked.
    ''' </summary>
    Protected Sub btSave_ServerClick(sender As Object, e As System.EventArgs) Handles btSave.ServerClick
        Dim listdietitem As New List(Of DietItem)
        Dim objgen As New GenFunction
        Try
            For Each GrdRow As GridViewRow In grdPatientsDiet.Rows
                Dim chkMark As CheckBox = DirectCast(GrdRow.FindControl("chkMark"), CheckBox)
                Dim hdnListDbSlNo As HiddenField = DirectCast(GrdRow.FindControl("hdnListDbSlNo"), HiddenField)
                Dim hdnBookOrder As HiddenField = DirectCast(GrdRow.FindControl("hdnBookOrder"), HiddenField)
                If chkMark IsNot Nothing And chkMark.Checked = True Then
                    Dim dtm As New DietItem
                    ' The first and second data key values of the row supply the list serial
                    ' number and the booking order.
                    dtm.ListDbSlno = grdPatientsDiet.DataKeys(GrdRow.RowIndex).Values(0).ToString()
                    dtm.DietBookOrders = grdPatientsDiet.DataKeys(GrdRow.RowIndex).Values(1).ToString()
                    dtm.DietMark = "Y"
                    objgen.ConvertToDate(Date.Now.Date, dtm.DietMarkDate, "dd/MM/yyyy")
                    dtm.DietMarkUser = Session("UserCode")
                    listdietitem.Add(dtm)

                End If
            Next
            If listdietitem.Count > 0 Then
                Dim blSaved As Boolean = _InPatDietBooking.UpdateDietPendingList(listdietitem)
                If blSaved = True Then
                    objgen.RunScript(Me, "ShowError('Info','Data Saved');", False)
                    ' Reloads the list after a successful save so the grid shows the stored state.
                    GetAllPatientDiet()
                Else
                    objgen.RunScript(Me, "ShowError('Error','Failed to save');  ", True)
                End If
            Else
                objgen.RunScript(Me, "ShowError('Warning','No data to Save');  ", True)
            End If
        Catch ex As Exception
            ' Logs the method name, exception message and request URL before showing the same
            ' failure message as a failed save.
            objgen.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
            objgen.RunScript(Me, "ShowError('Error','Failed to save');  ", True)
        End Try

    End Sub
    ''' <summary>
    ''' Builds a jQuery script for the divMessage element: an empty message clears and hides it;
    ''' otherwise it shows the text and, when bAutoHide is set, fades it out after 4000 ms.
    ''' </summary>
    Private Sub ShowMessage(ByVal sMessage As String, Optional ByVal bAutoHide As Boolean = True)
        Dim sString As String

        If sMessage = "" Then
            sString = "$('#divMessage').html('').hide();"
        Else
            sString = "$('#divMessage').html('" & sMessage & "');" & "$('#divMessage').show();"
            If bAutoHide Then
                sString = sString & "$('#divMessage').delay(4000).fadeOut('slow');"
            End If
        End If

        ' The key joins a timestamp to a random number, so several blocks registered in one
        ' request are unlikely to share a type and key pair, which would cause the later ones to
        ' be dropped.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(500)), sString, True)

    End Sub
    ''' <summary>
    ''' Builds the age text for each data row from the year, month and day columns of the table's
    ''' first row. Each part is added only if it is not null and above zero. For example, 5 years, 0
    ''' months and 3 days gives "5Y 3D".
    ''' </summary>
    Protected Sub grdPatientsDiet_RowDataBound(sender As Object, e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grdPatientsDiet.RowDataBound
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim lblAge As Label = DirectCast(e.Row.FindControl("lblAge"), Label)
            Dim strval As String = ""
            If Not IsDBNull(_dtPatientDiet.Rows(0).Item("PTN_YEARAGE")) AndAlso _dtPatientDiet.Rows(0).Item("PTN_YEARAGE") > 0 Then
                If strval <> "" Then
                    strval = strval & "/ "
                End If
                strval = strval & _dtPatientDiet.Rows(0).Item("PTN_YEARAGE") & "Y"
            End If
            If Not IsDBNull(_dtPatientDiet.Rows(0).Item("PTN_MONTHAGE")) AndAlso _dtPatientDiet.Rows(0).Item("PTN_MONTHAGE") > 0 Then
                If strval <> "" Then
                    strval = strval & " "
                End If
                strval = strval & _dtPatientDiet.Rows(0).Item("PTN_MONTHAGE") & "M"
            End If
            If Not IsDBNull(_dtPatientDiet.Rows(0).Item("PTN_DAYAGE")) AndAlso _dtPatientDiet.Rows(0).Item("PTN_DAYAGE") > 0 Then
                If strval <> "" Then
                    strval = strval & " "
                End If
                strval = strval & _dtPatientDiet.Rows(0).Item("PTN_DAYAGE") & "D"
            End If
            lblAge.Text = strval
        End If
    End Sub
    ''' <summary>
    ''' With addScriptTag set, the script is wrapped so it runs on document ready. The key is made
    ''' the same way as in ShowMessage.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If (addScriptTag) Then Script = "$(document).ready(function() {   " & Script & "});"
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500)), Script, True)
    End Sub

End Class
