Option Strict On
Option Explicit On


Partial Public Class AddProject

    '''<summary>
    '''cvalidator_all control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents cvalidator_all As Global.System.Web.UI.WebControls.CustomValidator

    '''<summary>
    '''lbl_ProjectTitle control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_ProjectTitle As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtbox_ProjectTitle control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtbox_ProjectTitle As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lbl_Difficulty control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Difficulty As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ddl_Difficulty control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ddl_Difficulty As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lbl_costs control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_costs As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ddl_Costs control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ddl_Costs As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lbl_Durations control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Durations As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ddl_Durations control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ddl_Durations As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''lbl_Components control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Components As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lbl_Instructions control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Instructions As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''txtbox_Components control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtbox_Components As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''txtBox_Instructions control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents txtBox_Instructions As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''lbl_Preview control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents lbl_Preview As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''fu_Preview control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents fu_Preview As Global.System.Web.UI.WebControls.FileUpload

    '''<summary>
    '''btn_Submit control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents btn_Submit As Global.System.Web.UI.WebControls.Button
End Class
