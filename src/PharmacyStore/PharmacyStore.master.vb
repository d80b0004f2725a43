Imports System.Web.UI.HtmlControls
Imports Cylaza.Mediware.CAS.Domain

Public Class PharmacyStore_PharmacyStore
    Inherits System.Web.UI.MasterPage
    Protected ddlStoreCounter As HtmlSelect

    ''' <summary>Keeps the chosen store counter in Session("StoreCounter"), the first one when the session has none,
    ''' before the page loads and its change events run.</summary>
    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        ddlStoreCounter.DataSource = New PharmacyStoreBLL().GetStoreCounters()
        ddlStoreCounter.DataTextField = "PSC_NAME"
        ddlStoreCounter.DataValueField = "PSC_CODE"
        ddlStoreCounter.DataBind()
        Dim chosen As String = Request.Form(ddlStoreCounter.UniqueID)
        If Not String.IsNullOrEmpty(chosen) Then
            Session("StoreCounter") = chosen
        ElseIf Session("StoreCounter") Is Nothing AndAlso ddlStoreCounter.Items.Count > 0 Then
            Session("StoreCounter") = ddlStoreCounter.Items(0).Value
        End If
        ddlStoreCounter.Value = Session("StoreCounter")
    End Sub
End Class
