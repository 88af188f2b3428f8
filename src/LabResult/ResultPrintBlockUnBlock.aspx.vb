Imports System.Data
Imports System.Web.UI
Imports System.Text
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Domain.Framework
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.Script.Serialization
Imports System.Web

Partial Class LabResult_PrintBlockUnblock
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' One helper instance serves the instance handlers for the session check, client script and
    ''' error log. The shared web methods below create their own, because they have no page instance
    ''' to read it from.
    ''' </summary>
    Dim _genFn As New GenFunction
    ''' <summary>
    ''' CheckSession runs on every request, postbacks included, before any setup, and redirects to
    ''' Login.aspx when the session holds no UserCode.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFn.CheckSession()
        ' The dropdowns and rights are built only on the first GET. Later postbacks, such as the
        ' unblock button, keep the list items through view state.
        If Not Page.IsPostBack Then
            Try
                ' FillcmbWiseSelection and LoadClinic catch and log their own exceptions, so this
                ' Catch is reached only by failures in LoadRights or in the lab parameter lookup
                ' below.
                FillcmbWiseSelection()
                LoadRights()
                LoadClinic()
                Dim resultbll As New LabResultBLL
                Dim lab As LABParameterSettingDTO = resultbll.GetLabParameter(Session("HoCode"), Session("LbCode"))
            Catch ex As Exception
                _genFn.RunScript(Me, "ShowError('Error','Something Wrong Happened ');", True)
            End Try
        End If
    End Sub

#Region "Functions"
    ''' <summary>
    ''' Stores the user's menu rows for module "LR" and menu type "S" in ViewState. The empty menu
    ''' code matches every menu code. The rows then travel with the page across postbacks.
    ''' </summary>
    Private Sub LoadRights()
        Dim mnuBll As New MenuBLL
        ViewState("Rights") = mnuBll.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "LR", "S", "")
    End Sub

    Private Sub LoadClinic()
        Try
            Dim _LabResultBLL As New LabResultBLL
            Dim dtClinic As DataTable = _LabResultBLL.GetMultiHospitals("")
            ' The placeholder has an empty value and is inserted after DataBind, which replaces
            ' the list's items. When no clinic row comes back, nothing is bound and no placeholder
            ' is added.
            Dim Clinic As New ListItem("--Select --", "")
            If dtClinic.Rows.Count > 0 Then
                cmbClinic.DataSource = dtClinic
                cmbClinic.DataTextField = "MHC_DESC"
                cmbClinic.DataValueField = "MH_CODE"
                cmbClinic.DataBind()
                cmbClinic.Items.Insert(0, Clinic)
            End If
        Catch ex As Exception
            ' The log message names the failing method, the exception text and the requested URL,
            ' with the full exception written on the next line by AddToLogFile.
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Something wrong happens ');", True)
        End Try
    End Sub

#End Region

#Region " Web Methods "

    ''' <summary>
    ''' This page method is posted as JSON {"paramData":{...}} and answers "T" or "F" in the
    ''' response's "d" property. A key missing from paramData throws KeyNotFoundException, which is
    ''' caught, so the client gets "F".
    ''' </summary>
    <Web.Services.WebMethod()> _
    Public Shared Function SavePrintUnBlock(ByVal paramData As Generic.Dictionary(Of String, String)) As String
        Dim _labResultBll As New LabResultBLL
        Dim gen As New GenFunction
        Dim result As String
        Try
            gen.CheckSession()
            ' Arguments follow SaveUpdateUnBlockPrint's order. The user code comes from the server
            ' session, not from the client. The call returns False, and writes nothing, for a
            ' blank reason or when no result row matched.
            Dim saved As Boolean = _labResultBll.SaveUpdateUnBlockPrint(paramData("Pd_CODE"), paramData("BmcSlno"), paramData("BmcCnt"), paramData("testPD_CODE"), paramData("PtNo"), paramData("chkAll"), HttpContext.Current.Session("UserCode"), paramData("Reason"), paramData("Mode"), paramData("Dblveri"), paramData("FromVerification"))
            If saved Then
                result = "T"
            Else
                result = "F"
            End If
        Catch ex As Exception
            gen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            result = "F"
        End Try
        Return result
    End Function

    ''' <summary>
    ''' A searchType of "PW" looks up by patient number and anything else by bill number. For a bill
    ''' with tests T1 and T2 the query's ordering returns the T1 row. The answer is "" when no row
    ''' is found or an error is logged.
    ''' </summary>
    <Web.Services.WebMethod()> _
    Public Shared Function GetResultDetails(ByVal searchType As String, ByVal searchValue As String) As String
        Dim gen As New GenFunction
        Dim result As String = ""
        Try
            gen.CheckSession()
            Dim dt As DataTable = New LabResultBLL().GetPrintBlockResult(searchType, searchValue)
            If dt.Rows.Count > 0 Then
                Dim row As New Generic.Dictionary(Of String, Object)
                ' Only the first row is copied, as a column-name-to-value map that
                ' JavaScriptSerializer turns into one JSON object.
                For Each col As DataColumn In dt.Columns
                    row(col.ColumnName) = dt.Rows(0)(col)
                Next
                result = New JavaScriptSerializer().Serialize(row)
            End If
        Catch ex As Exception
            gen.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
        Return result
    End Function


    ''' <summary>
    ''' The outlet code comes from the session LbCode, or else from the hospital's first outlet by
    ''' code. With outlets L1 and L2, that is L1.
    ''' </summary>
    Public Sub FillcmbWiseSelection()
        Try
            Dim _LabResultBLL As New LabResultBLL
            Dim lab As LABParameterSettingDTO
            Dim LabOut As String = ""
            If IsNothing(Session("LbCode")) Then
                LabOut = _LabResultBLL.GetLabOutLet(Session("HoCode").ToString.Trim).Trim
            Else
                LabOut = Session("LbCode").ToString
            End If
            lab = _LabResultBLL.GetLabParameter(Session("HoCode"), LabOut)
            Dim lstItem As ListItem
            lstItem = New ListItem("Bill# Wise", "BW")
            lstItem.Attributes.Add("data-accesskey", "1")
            lstItem.Attributes.Add("title", "Bill# [Alt+1]")
            cmbWiseSelection.Items.Add(lstItem)
            lstItem = New ListItem("Patient ID Wise", "PW")
            lstItem.Attributes.Add("data-accesskey", "2")
            lstItem.Attributes.Add("title", "Patient ID [Alt+2]")
            cmbWiseSelection.Items.Add(lstItem)
            ' GetLabParameter returns an empty DTO when the outlet has no row. EnableSrvceNosearch
            ' is then Nothing, so only Bill# and Patient ID are listed.
            If lab.EnableSrvceNosearch = "Y" Then
                lstItem = New ListItem("Service# Wise", "SR")
                lstItem.Attributes.Add("data-accesskey", "6")
                lstItem.Attributes.Add("title", "Service# [Alt+3]")
                cmbWiseSelection.Items.Add(lstItem)
            End If
            Dim strSearchKinds As String = "BW,PW,SR"
            ' The query-string SearchSelection picks the preselected kind. For example,
            ' ?SearchSelection=PW selects "Patient ID Wise". Without it, Bill# Wise ("BW") is
            ' selected.
            If Not IsNothing(Request("SearchSelection")) Then
                If strSearchKinds.Contains(Request("SearchSelection")) Then
                    lstItem = cmbWiseSelection.Items.FindByValue(Request("SearchSelection").Trim)
                Else
                    lstItem = cmbWiseSelection.Items.FindByValue("BW")
                End If
            Else
                lstItem = cmbWiseSelection.Items.FindByValue("BW")
            End If
            lstItem.Selected = True
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Unblocks from hidden fields the client fills. A ticked check-all unblocks every result of
    ''' the bill. Mode "U" writes PRINT_BLOCK "N". The outcome message is shown through a startup
    ''' script.
    ''' </summary>
    Protected Sub btnUnBlock_ServerClick(sender As Object, e As EventArgs) Handles btnUnBlock.ServerClick
        Try
            Dim unblocked As Boolean = New LabResultBLL().SaveUpdateUnBlockPrint(hidUBpdCode.Value, hidUBBmcSlno.Value, hidUBBmcCnt.Value, hidUBTestPdCode.Value, hidUBPtNo.Value, If(chkUbCheckAll.Checked, "Y", "N"), Session("UserCode"), txtUBReason.Value, "U", "N", "N")
            _genFn.RunScript(Me, If(unblocked, "ShowError('UnBlock','Result print unblocked');", "ShowError('Error','Result print not unblocked');"), True)
        Catch ex As Exception
            _genFn.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            _genFn.RunScript(Me, "ShowError('Error','Something wrong happens ');", True)
        End Try
    End Sub
End Class
