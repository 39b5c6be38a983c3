Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields. Assigning a new object to one of them
    ''' moves its handlers to the new object and detaches them from the old one.
    ''' </summary>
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
    ''' <summary>
    ''' One As clause covers both names, so x and y are both Integer.
    ''' </summary>
    Private x, y As Integer
    ''' <summary>
    ''' Public fields such as this one can be set from outside the form. Code here must not assume
    ''' their value changes only through this class.
    ''' </summary>
    Public ctrlsw As Boolean

    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the fields around it.
    ''' </summary>
    Dim hsw As Boolean
    Private keyint As Integer
    Public keysw As Boolean

    Private tsw As Boolean
    ''' <summary>
    ''' yt stays Nothing until an array is assigned. Reading its Length or an element before then
    ''' throws NullReferenceException.
    ''' </summary>
    Private yt() As String
    ''' <summary>
    ''' Field initializers run before the constructor body, so t is already 0 before any control
    ''' exists.
    ''' </summary>
    Private t As Integer = 0
    Private lyc As Integer

    Public listname As String

    Public lyfname As String

    Public ibsw As Boolean

    Public v As Integer
    Public f6sw As Boolean

#Region "課題"

    Private kakidir As String
    Public kakidasisw As Boolean
    Private lcsw As Boolean

#End Region

    Private lb3sw As Boolean
    Private renname As String
    Private renint As Integer
    Private kakirensw As Boolean
    ''' <summary>
    ''' kakifld is Nothing until assigned, the same as yt.
    ''' </summary>
    Private kakifld() As String
    Private kakifldi As Integer
    Private kakifname As String
    Private lb1 As String
    Private kakifci As Integer
    Private kakifldn As String
    Private ietest As Boolean
    ''' <summary>
    ''' ienglist is Nothing until assigned, the same as yt.
    ''' </summary>
    Private ienglist() As String

    ''' <summary>
    ''' InitializeComponent must run first. Until it does, every WithEvents control field is
    ''' Nothing, so any constructor code that touches a control belongs after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no container-owned component was created, and the check
        ' keeps Dispose from throwing. Testing disposing leaves managed objects alone when the
        ' call comes from finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last and runs on every path. This releases the form's handle and
        ' child controls even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
