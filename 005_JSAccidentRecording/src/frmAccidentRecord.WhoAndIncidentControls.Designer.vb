Partial Class frmAccidentRecord
    Inherits GarraRia.frmDrarovikMaint

    Friend WithEvents UltraExplorerBarContainerControl1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents cboWHO_ID As System.Windows.Forms.ComboBox
    Friend WithEvents lblWHO_ID As System.Windows.Forms.Label
    Public WithEvents lblWHO_ADDRESS As System.Windows.Forms.Label
    Public WithEvents lblWHO_POST_CODE As System.Windows.Forms.Label
    Public WithEvents lblWHO_NAME As System.Windows.Forms.Label
    Public WithEvents lblTEL_NO As System.Windows.Forms.Label
    Public WithEvents lblDATE_BIRTH As System.Windows.Forms.Label
    Public WithEvents lblALT_TEL_NO As System.Windows.Forms.Label
    Public WithEvents lblEMAIL As System.Windows.Forms.Label
    Public WithEvents lblWHO_EMP_ID As System.Windows.Forms.Label
    Friend WithEvents txtEMP_ID As GarraRia.DrarovikXref
    Public WithEvents lblREFERENCE_ID As System.Windows.Forms.Label
    Friend WithEvents cboSUBSTANCE_ID As System.Windows.Forms.ComboBox
    Public WithEvents cbxSubstance As System.Windows.Forms.CheckBox
    Public WithEvents lblSUB_INV As System.Windows.Forms.Label
    Public WithEvents lblBODY_PARTS As System.Windows.Forms.Label
    Friend WithEvents cboBODY_PART_ID As System.Windows.Forms.ComboBox
    Friend WithEvents lstBODY_PART_ID As System.Windows.Forms.ListBox
    Public WithEvents lblREVIEW_DATE As System.Windows.Forms.Label
    Public WithEvents lblINC_CAT_ID As System.Windows.Forms.Label
    Public WithEvents lblins_claim_id As System.Windows.Forms.Label
    Public WithEvents lblSEVERITY_ID As System.Windows.Forms.Label
    Public WithEvents lblVISITOR_TEXT As System.Windows.Forms.Label
    Public WithEvents cbxhosp_treated_yn As System.Windows.Forms.CheckBox
    Public WithEvents cbxhosp_att_yn As System.Windows.Forms.CheckBox
    Public WithEvents cbxhosp_referred_yn As System.Windows.Forms.CheckBox
    Public WithEvents lblhosp_referred_date As System.Windows.Forms.Label
    Public WithEvents lblhosp_att_date As System.Windows.Forms.Label
    Public WithEvents lblhosp_treated_date As System.Windows.Forms.Label
    Public WithEvents lblHOSP_DET_FRAME As System.Windows.Forms.Label
    Public WithEvents cmdACC_NOTE_ID As System.Windows.Forms.Button
    Public WithEvents lblACC_NOTE_ID As System.Windows.Forms.Label
    Public WithEvents cbxabsent_yn As System.Windows.Forms.CheckBox
    Public WithEvents lblRETURN_TO_WORK As System.Windows.Forms.Label
    Public WithEvents lblabsent_days As System.Windows.Forms.Label
    Public WithEvents lblABS_DET_FRAME As System.Windows.Forms.Label
End Class
