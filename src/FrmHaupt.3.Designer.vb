Partial Class FrmHaupt
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelLicenseType As Label
    Friend WithEvents LabelLicenseScope As Label
    Friend WithEvents LabelLicenseFor As Label
    Friend WithEvents ValueLicenseVersion As Label
    Friend WithEvents LabelPlant As Label
    Friend WithEvents LabelLicenseVersion As Label
    Friend WithEvents LabelLicenseExpireDate As Label
    Friend WithEvents ValueOrderNumber As Label
    Friend WithEvents ValueCustomer As Label
    Friend WithEvents LabelOrderNumber As Label
    Friend WithEvents ValuePlant As Label
    Friend WithEvents ValueLicenseType As Label
    Friend WithEvents LabelDongleOrEID As Label
    Friend WithEvents ValueELicenseExpireDate As Label
    Friend WithEvents LabelCompanyName As Label
    Friend WithEvents LabelProductName As Label
    Friend WithEvents LabelCopyright As Label
    Friend WithEvents LabelInfosAbout As Label
    Friend WithEvents LabelVersion As Label
    Friend WithEvents PicNewLicenseRequest As PictureBox
    Friend WithEvents PanPicInfoAbout As Panel
    Friend WithEvents PanPicPCDMIS As Panel
    Friend WithEvents PanPicSettings As Panel
    Friend WithEvents PanPicHome As Panel
    Friend WithEvents ValueDongleOrEID As TextBox
    Friend WithEvents DGVPortsSettings As DataGridView
    Friend WithEvents SaveFile As SaveFileDialog
    Friend WithEvents OpenFile As OpenFileDialog
    Friend WithEvents taskmenu As ContextMenuStrip
    Friend WithEvents Value As DataGridViewTextBoxColumn
    Friend WithEvents Checked As DataGridViewCheckBoxColumn
    Friend WithEvents ChkWithMechanicalButton As CheckBox
    Friend WithEvents PicWaitForMeasurementData As PictureBox
    Friend WithEvents Port As DataGridViewComboBoxColumn
    Friend WithEvents Index As DataGridViewComboBoxColumn
    Friend WithEvents ValueType As DataGridViewComboBoxColumn
    Friend WithEvents myToolTip As ToolTip
End Class
