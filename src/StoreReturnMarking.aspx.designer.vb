Partial Public Class PharmacyStore_StoreReturnMarking

    '''<summary>
    '''btnCounterChange control.
    '''</summary>
    Protected WithEvents btnCounterChange As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Span1 control.
    '''</summary>
    Protected WithEvents Span1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtFrmDate control.
    '''</summary>
    Protected WithEvents txtFrmDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''Span2 control.
    '''</summary>
    Protected WithEvents Span2 As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtToDate control.
    '''</summary>
    Protected WithEvents txtToDate As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''btnShow control.
    '''</summary>
    Protected WithEvents btnShow As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''DivSerach control.
    '''</summary>
    Protected WithEvents DivSerach As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''txtItemSearch control.
    '''</summary>
    Protected WithEvents txtItemSearch As Global.System.Web.UI.HtmlControls.HtmlInputText

    '''<summary>
    '''hdnItemcode control.
    '''</summary>
    Protected WithEvents hdnItemcode As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''rptReturns control.
    '''</summary>
    Protected WithEvents rptReturns As Global.System.Web.UI.WebControls.Repeater

    '''<summary>
    '''divRpt control.
    '''</summary>
    Protected WithEvents divRpt As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''LoadDiv control.
    '''</summary>
    Protected WithEvents LoadDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''plhreturns control.
    '''</summary>
    Protected WithEvents plhreturns As Global.System.Web.UI.WebControls.PlaceHolder

    '''<summary>
    '''divRightTableContent control.
    '''</summary>
    Protected WithEvents divRightTableContent As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''divRightDetails control.
    '''</summary>
    Protected WithEvents divRightDetails As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btnSave control.
    '''</summary>
    Protected WithEvents btnSave As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''divFooterTools control.
    '''</summary>
    Protected WithEvents divFooterTools As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''btndummy control.
    '''</summary>
    Protected WithEvents btndummy As Global.System.Web.UI.HtmlControls.HtmlInputSubmit

    '''<summary>
    '''hidSlno control.
    '''</summary>
    Protected WithEvents hidSlno As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidScrollPos control.
    '''</summary>
    Protected WithEvents hidScrollPos As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''hidPos control.
    '''</summary>
    Protected WithEvents hidPos As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''UpdatePanel2 control.
    '''</summary>
    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''hdnChkIsChecked control.
    '''</summary>
    Protected WithEvents hdnChkIsChecked As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Profile property.
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class
