' Looks up medicine requisitions by patient number and shows the lines of one chosen requisition.
' Refresh normalises the typed number, binds the requisition list and empties the details list,
' while the details button reads a requisition serial placed in a hidden field by the page. Every
' postback queues client script to rebuild both tables.
Imports Cylaza.Mediware.CAS.Domain

Partial Class Theatre_PatientNoWiseMedicineRequisition
    Inherits System.Web.UI.Page

    Private _genFun As New GenFunction

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _genFun.CheckSession()
        If IsPostBack Then
            _genFun.RunScript(Me, "SetRequestDataTable();SetDetailsDataTable();", False)
        End If

    End Sub
    Private Sub LoadRequistions(ByVal Ptno As String)
        Dim OrderType As String = ""
        ' Theatre outlet wins when both boxes are ticked; with neither ticked, the order type
        ' stays empty.
        If chkTheatOutlet.Checked Then
            OrderType = "T"
        ElseIf chkAll.Checked Then
            OrderType = "A"
        End If
        Dim dt As DataTable = New TheaterBLL().GetPatientNumberWiseRequistions(Ptno, OrderType)
        ' With no table returned, the repeater keeps its previous rows.
        If Not IsNothing(dt) Then
            RptRequistions.DataSource = dt
            RptRequistions.DataBind()
        End If
    End Sub


    Protected Sub btnrefresh_ServerClick(sender As Object, e As EventArgs) Handles btnrefresh.ServerClick
        ' The converted number is written back so later lookups use the same form.
        txtPtno.Value = New PatientBLL().PatientNumberConvert(txtPtno.Value)
        LoadRequistions(txtPtno.Value)
        ' Old details belonged to a requisition from the previous list, so they are cleared.
        Me.rptRequestDetails.DataSource = Nothing
        Me.rptRequestDetails.DataBind()
    End Sub

    Protected Sub btnGetDetails_ServerClick(sender As Object, e As EventArgs) Handles btnGetDetails.ServerClick
        LoadDetails(hidDrslno.Value.Trim)
    End Sub
    Private Sub LoadDetails(ByVal DrSlno As String)
        Dim dt As DataTable = New TheaterBLL().GetRequesitionDetails(DrSlno)
        If Not IsNothing(dt) Then
            rptRequestDetails.DataSource = dt
            rptRequestDetails.DataBind()
        End If
    End Sub
End Class
