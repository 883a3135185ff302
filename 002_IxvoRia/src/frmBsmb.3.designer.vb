Partial Class frmBsmb
    Inherits System.Windows.Forms.Form

    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtXY As System.Windows.Forms.TextBox
    Public WithEvents txtse As System.Windows.Forms.TextBox
    Public WithEvents txtS As System.Windows.Forms.TextBox
    Public WithEvents GroupEllip As System.Windows.Forms.GroupBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtHo As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtHm As System.Windows.Forms.TextBox
    Public WithEvents CmdNhapdocao As System.Windows.Forms.Button
    Public WithEvents CboPhepchieu As System.Windows.Forms.ComboBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Public WithEvents cmdKiemtraTuyen As System.Windows.Forms.Button
    Public WithEvents CboCapluoi As System.Windows.Forms.ComboBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents tbStandard As System.Windows.Forms.ToolStrip
End Class
