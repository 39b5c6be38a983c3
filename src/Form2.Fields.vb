Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Labelapname As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ButtonF As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Buttonhozon As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Buttonend As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TrackBarjikan As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBarhaba As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBartakasa As System.Windows.Forms.TrackBar
    Friend WithEvents Buttonsaisei As System.Windows.Forms.Button
    Friend WithEvents Buttonstop As System.Windows.Forms.Button
    Friend WithEvents Buttontugi As System.Windows.Forms.Button
    Friend WithEvents Buttonmae As System.Windows.Forms.Button
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Labelsinkou As System.Windows.Forms.Label
    Friend WithEvents Labeljikan As System.Windows.Forms.Label
    Friend WithEvents Labelarea As System.Windows.Forms.Label
    Friend WithEvents Labelhaba As System.Windows.Forms.Label
    Friend WithEvents Labeltakasa As System.Windows.Forms.Label
    Friend WithEvents CheckBoxonaji As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonF2 As System.Windows.Forms.Button
    Friend WithEvents Labeljikanhyouji As System.Windows.Forms.Label
    Friend WithEvents CheckBoxsaidai As System.Windows.Forms.CheckBox
    Friend WithEvents Labelhabahyouji As System.Windows.Forms.Label
    Friend WithEvents Labeltakasahyouji As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Buttondel As System.Windows.Forms.Button
    Friend WithEvents Buttonlistclear As System.Windows.Forms.Button
    Friend WithEvents Labelten9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Buttonms As System.Windows.Forms.Button
    Friend WithEvents CheckBoxkeymukou As System.Windows.Forms.CheckBox
    Friend WithEvents Button1min As System.Windows.Forms.Button
    Friend WithEvents Buttonmoniset As System.Windows.Forms.Button
    Friend WithEvents Buttonreset As System.Windows.Forms.Button
    Friend WithEvents CheckBoxkotei As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxkotei2 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Private mmsw As Boolean
    Private x, y As Integer
    ''' <summary>
    ''' True only while the folder-registration file dialog is open; the Ctrl case in Form2_KeyDown
    ''' does nothing while it is set.
    ''' </summary>
    Public ctrlsw As Boolean

    Dim hsw As Boolean
    Private keyint As Integer
    ''' <summary>
    ''' While True, the arrow keys do nothing in both ProcessDialogKey and Form2_KeyDown.
    ''' </summary>
    Public keysw As Boolean

    Private tsw As Boolean
    Private yt() As String
    Private t As Integer = 0
    Private lyc As Integer

    Public listname As String

    ''' <summary>
    ''' Full path of the last saved list file; lh offers its bare name as the default, and lc clears
    ''' it along with listname.
    ''' </summary>
    Public lyfname As String

    ''' <summary>
    ''' Raised only while lh and lr show their name prompts, and lowered before listsakusei runs.
    ''' </summary>
    Public ibsw As Boolean

    Public v As Integer
    ''' <summary>
    ''' Set by F6 and cleared by Left, Right and ly; while True, Enter loads the selected list and
    ''' Up and Down are ignored.
    ''' </summary>
    Public f6sw As Boolean

    Private kakidir As String
    ''' <summary>
    ''' While kakidasisw is True, lc only records the request in lcsw; iehozon lowers the flag and
    ''' then runs the deferred clear.
    ''' </summary>
    Public kakidasisw As Boolean
    Private lcsw As Boolean

    Private lb3sw As Boolean
    ''' <summary>
    ''' An empty renname after kakinamechk means the rename was cancelled; renint is the running
    ''' suffix number, reset to 0 before each export pass.
    ''' </summary>
    Private renname As String
    Private renint As Integer
    Private kakirensw As Boolean
    ''' <summary>
    ''' Entries from ienglist whose target file already existed; kakifldi is the next free slot, so
    ''' an empty first slot means no clash.
    ''' </summary>
    Private kakifld() As String
    Private kakifldi As Integer
    Private kakifname As String
    Private lb1 As String
    ''' <summary>
    ''' List index and source path of the entry being copied; each successful copy replaces the item
    ''' at kakifci.
    ''' </summary>
    Private kakifci As Integer
    Private kakifldn As String
    ''' <summary>
    ''' True while temporary items remain unexported; lh saves the list only when it is False.
    ''' </summary>
    Private ietest As Boolean
    Private ienglist() As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
