' Declares the controls of a Windows Forms window as fields: tab pages, group boxes, radio
' buttons, check boxes, combo boxes, search buttons, text boxes, picture boxes, two data grids, a
' panel, a timer and a status strip with three labels. Each field is Friend WithEvents, so a
' method can handle a control's events through a Handles clause, and other code in the same
' assembly can reach the control directly. The imports bring printing, Excel interop, COM
' marshalling and threading names into scope for the class.
Imports System.Drawing.Printing
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading

Partial Public Class Familiar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With WithEvents, assigning a new control to a field moves any Handles bindings from the old
    ''' control to the new one.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' WinForms unchecks a radio button only when another button in the same parent container is
    ''' checked, so which of these buttons exclude each other depends on where each is placed.
    ''' </summary>
    Friend WithEvents Rad6 As System.Windows.Forms.RadioButton
    Friend WithEvents Rad4 As System.Windows.Forms.RadioButton
    Friend WithEvents Comb_7 As System.Windows.Forms.ComboBox
    Friend WithEvents Rad_D As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_C As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Comb_6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Rad5 As System.Windows.Forms.RadioButton
    Friend WithEvents But_Srch3 As System.Windows.Forms.Button
    Friend WithEvents But_serch4 As System.Windows.Forms.Button
    Friend WithEvents Txt2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handler can update these
    ''' controls without Invoke.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Unlike the radio buttons, these check boxes toggle independently, so any combination can be
    ''' checked at once.
    ''' </summary>
    Friend WithEvents Chk_local As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Area As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Center As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Rb3 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb2 As System.Windows.Forms.RadioButton
    Friend WithEvents Rb1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Rad_A As System.Windows.Forms.RadioButton
    Friend WithEvents Rad_B As System.Windows.Forms.RadioButton
    Friend WithEvents But_Srch2 As System.Windows.Forms.Button
    Friend WithEvents Comb_2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents But_Srch As System.Windows.Forms.Button
    Friend WithEvents Comb_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_B1 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_B3 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_B2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PBox2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Style is a Label control, not a style setting.
    ''' </summary>
    Friend WithEvents Style As System.Windows.Forms.Label

End Class
