Option Explicit On 

Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "宣言"
    ''' <summary>
    ''' VB bounds are upper indices, so each of these arrays holds eight controls, 0 through 7; the
    ''' (2) arrays below hold three.
    ''' </summary>
    Private RTxtLabel1(7) As RoundTripRichTextBox
    Private RTxtLabel2(7) As RoundTripRichTextBox
    Private RTxtLabel3(7) As RoundTripRichTextBox
    Private Line1(7) As System.Windows.Forms.Label
    Private Line2(7) As System.Windows.Forms.Label
    Private Line3(7) As System.Windows.Forms.Label
    Private TxtBox(2) As System.Windows.Forms.Label
    Private TTxtBox(2) As System.Windows.Forms.Label
    ''' <summary>
    ''' Settings sit under each user's roaming application data folder, so every Windows user keeps
    ''' separate files.
    ''' </summary>
    Private EnvPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/WorkPhotoMaker"
#End Region

    Public Sub New()
        InitializeComponent()
        ' The help file ships beside the program; Mnu_Help_Click shows it.
        HelpProvider1.HelpNamespace = My.Application.Info.DirectoryPath & "/help.html"
        ' The page toolbar sizes itself to its buttons' text; the main toolbar starts where it ends.
        ToolStrip2.Left = ToolStrip1.Right
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

End Class
