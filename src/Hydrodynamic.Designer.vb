Partial Class Hydrodynamic
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBaroclinicRadiation As System.Windows.Forms.ComboBox
    Friend WithEvents ComboLocalSolution As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkBottomWaterFlux As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonHydrostatic As System.Windows.Forms.CheckBox
    Friend WithEvents chkSlipping As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatistics As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtTLAGFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseTLAG As System.Windows.Forms.Button
    Friend WithEvents chkBrforce As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileTLAG As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDeadZone As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtDeadZoneFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseDeadZone As System.Windows.Forms.Button
    Friend WithEvents chkDeadZone As System.Windows.Forms.CheckBox
    Friend WithEvents chkMissingNull As System.Windows.Forms.CheckBox
End Class
