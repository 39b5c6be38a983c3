Partial Public Class Form2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields. Assigning another control to one of
    ''' them moves its handlers to the new control and detaches them from the old one, so replace
    ''' these fields only together with their handlers in mind.
    ''' </summary>
    Friend WithEvents Buttonlisthozon As System.Windows.Forms.Button
    Friend WithEvents Buttonlistyomikomi As System.Windows.Forms.Button
    Friend WithEvents Buttonlistdel As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedIndex is -1 when nothing is selected, so code reading the chosen list has to check
    ''' for that before indexing Items.
    ''' </summary>
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Labelsinkouhyouji As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting a TrackBar Value outside Minimum..Maximum throws ArgumentOutOfRangeException, so
    ''' saved values need clamping to the range before they are assigned.
    ''' </summary>
    Friend WithEvents TrackBartop As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarleft As System.Windows.Forms.TrackBar
    Friend WithEvents Labeltop As System.Windows.Forms.Label
    Friend WithEvents Labelleft As System.Windows.Forms.Label
    Friend WithEvents Labeltophyouji As System.Windows.Forms.Label
    Friend WithEvents Labellefthyouji As System.Windows.Forms.Label
    Friend WithEvents Labellistcount As System.Windows.Forms.Label
    Friend WithEvents Buttonrename As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxf4tm As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxsettm As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxkouka As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxzenmen As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxkieru As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxrand As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxkioku As System.Windows.Forms.CheckBox
    Friend WithEvents Labelhaiti As System.Windows.Forms.Label
    Friend WithEvents GroupBoxhaiti As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonc As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonbr As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtontr As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonbl As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtontl As System.Windows.Forms.RadioButton
    Friend WithEvents Buttoniro As System.Windows.Forms.Button
    Friend WithEvents CheckBoxhaikei As System.Windows.Forms.CheckBox
    Friend WithEvents Buttontoridasi As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Buttonhelp As System.Windows.Forms.Button
    Friend WithEvents Buttonarea As System.Windows.Forms.Button
    Friend WithEvents CheckBoxsaidai2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' This Windows Forms timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly. A long-running handler blocks the window, and ticks are not queued up while it
    ''' runs.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxsort As System.Windows.Forms.CheckBox
    Friend WithEvents Buttonfumei As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Buttonsm As System.Windows.Forms.Button
    Friend WithEvents CheckBoxop As System.Windows.Forms.CheckBox
    Friend WithEvents TrackBarop As System.Windows.Forms.TrackBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Buttonkakidasi As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents Labelfldname As System.Windows.Forms.Label
    Friend WithEvents Buttonfldtouroku As System.Windows.Forms.Button
    Friend WithEvents Buttonfldyomikomi As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Buttondeltouroku As System.Windows.Forms.Button
    Friend WithEvents Buttonf4 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Labelyomifldname As System.Windows.Forms.Label
End Class
