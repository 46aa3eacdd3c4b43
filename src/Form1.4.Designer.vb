Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbLoginName As System.Windows.Forms.Label
    Friend WithEvents lbOldPassword As System.Windows.Forms.Label
    Friend WithEvents txbPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnLock As System.Windows.Forms.Button
    Friend WithEvents btnNewPassword As System.Windows.Forms.Button
    Friend WithEvents lbConfirmPassword As System.Windows.Forms.Label
    Friend WithEvents lbNewPassword As System.Windows.Forms.Label
    Friend WithEvents txbConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents txbNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbLogName As System.Windows.Forms.ComboBox
    Friend WithEvents txbNewGroupRegion As System.Windows.Forms.TextBox
    Friend WithEvents txbLogName As System.Windows.Forms.TextBox
    Friend WithEvents txbNewUserNetwork As System.Windows.Forms.TextBox
    Friend WithEvents btnChangeNetworkUser As System.Windows.Forms.Button
    Friend WithEvents txbNewUserRegion As System.Windows.Forms.TextBox
    Friend WithEvents tmrConnection As System.Windows.Forms.Timer
    Friend WithEvents clrW02 As System.Windows.Forms.Button
    Friend WithEvents tmrTCP As System.Windows.Forms.Timer
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents tmrWDOG As System.Windows.Forms.Timer
    Friend WithEvents lbLOCK As System.Windows.Forms.Label
    Friend WithEvents lbMemberType As System.Windows.Forms.Label
    Friend WithEvents txbmemberType As System.Windows.Forms.TextBox
    Friend WithEvents btnGetAllGroups As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents txbInfo As System.Windows.Forms.TextBox
    Friend WithEvents btnInfo As System.Windows.Forms.Button
    Friend WithEvents chkActivation As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbGroupType As System.Windows.Forms.ComboBox
    Friend WithEvents btnChangeType As System.Windows.Forms.Button
    Friend WithEvents txbGroupType As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents chkActivationMembership As System.Windows.Forms.CheckBox
    Friend WithEvents txbInfoMember As System.Windows.Forms.TextBox
    Friend WithEvents btnSinfoMember As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
End Class
