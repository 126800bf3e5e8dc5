<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmOptional
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ChkQyPSD As System.Windows.Forms.CheckBox
    Friend WithEvents RdPsdNmMM As System.Windows.Forms.RadioButton
    Friend WithEvents RdPsdOnly As System.Windows.Forms.RadioButton
    Friend WithEvents PicQdColor As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents GrpExeBT As System.Windows.Forms.GroupBox
    Friend WithEvents TxtExeBiaoti As System.Windows.Forms.TextBox
    Friend WithEvents RdBTc As System.Windows.Forms.RadioButton
    Friend WithEvents RdBTb As System.Windows.Forms.RadioButton
    Friend WithEvents RdBTa As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtExeBiaoti2 As System.Windows.Forms.TextBox
    Friend WithEvents RdBTa2 As System.Windows.Forms.RadioButton
    Friend WithEvents RdBTc2 As System.Windows.Forms.RadioButton
    Friend WithEvents RdBTb2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents RdBTd2 As System.Windows.Forms.RadioButton
    Friend WithEvents CmdViewStyle As System.Windows.Forms.Button
    Friend WithEvents lblTip_Biaoti As System.Windows.Forms.Label
    Friend WithEvents CmdSeeSample As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChkZipQdPic As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CmdSelYUanSu As System.Windows.Forms.Button
    Friend WithEvents PicWin As System.Windows.Forms.PictureBox
    Friend WithEvents ChkYuanSu As System.Windows.Forms.CheckBox
    Friend WithEvents TxtYuanSu As System.Windows.Forms.TextBox
    Friend WithEvents LstYuanSu As System.Windows.Forms.ListBox
    Friend WithEvents PicVideo As System.Windows.Forms.PictureBox
    Friend WithEvents PicVideo2 As System.Windows.Forms.PictureBox
    Friend WithEvents RDSecondBiao As System.Windows.Forms.RadioButton
    Friend WithEvents RDPsdPos As System.Windows.Forms.RadioButton
    Friend WithEvents ChkErB4StartPic As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Value must stay within Minimum to Maximum. Assigning a value outside that range throws
    ''' ArgumentOutOfRangeException instead of clamping it.
    ''' </summary>
    Friend WithEvents TrackBarErB As System.Windows.Forms.TrackBar
    Friend WithEvents ComboErBFont As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrackBarErBV As System.Windows.Forms.Label
    Friend WithEvents CmdShou As System.Windows.Forms.Button
    Friend WithEvents GrpRDRegistWho As System.Windows.Forms.GroupBox
    Friend WithEvents RDRegistWhoB As System.Windows.Forms.RadioButton
    Friend WithEvents RDRegistWhoA As System.Windows.Forms.RadioButton
    Friend WithEvents ChkQyPSDCombo As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtExeGroup As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level makes these fields Private to FrmOptional. Each pair starts at 0 until
    ''' code assigns it, so a read before that sees 0, not an empty value.
    ''' </summary>
    Dim QDPicL_This, QDPicT_This As Double
    Dim QDPicL2_This, QDPicT2_This As Double

    ''' <summary>
    ''' LoadOK is False for every new instance of the form. It only turns True where code assigns
    ''' it.
    ''' </summary>
    Dim LoadOK As Boolean
End Class
