' Handles the main window's setup, teardown and menu commands: exit, choosing the external
' diagnosis-group application, running the update tool, and opening help and a website. Each
' launch goes through shellExecute, with the program folder as the working directory. The
' application setting is saved to the INI file beside the executable. It also updates the shared
' globals g_ExeFile and g_fukuFlg, so the choice takes effect without a restart.
Imports System
Imports System.Collections
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports DispackExStruct
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Security.Permissions


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ByomeiKunEx_Main
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents 標準病名マスタ作業班サイトToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnDiseaseResult07 As System.Windows.Forms.ColumnHeader
    Friend WithEvents icd10_2013DetailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents icd10_2013DetailClassificationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents detailClassificationIcd10_2013Label As System.Windows.Forms.Label
    Friend WithEvents icd10_2013Label As System.Windows.Forms.Label
    Friend WithEvents ButtonViewModeChange As System.Windows.Forms.Button

    Private m_sel_ICDDetailName As Boolean
    Private m_sel_ICDDetailEntryName As Boolean
    Private m_sel_ICDDetailICD10 As Boolean
    Private m_sel_ICDDetailICDSub As Boolean
    Private m_sel_ICDDetailICD10_2013 As Boolean
    Private m_sel_ICDDetailICDSub_2013 As Boolean
    Private m_sel_ICDDetailChangeCode As Boolean
    Private m_sel_ICDDetailDiseaseCode As Boolean
    Private m_sel_ICDDetailID As Boolean
    Private m_sel_Keyword As Boolean

    Private m_bCopy As Boolean
    Private m_CurrentColumn As Integer
    Private m_Convert As Boolean

    Private m_CurrentColumnCompund As Integer
    Private m_ConvertCompund As Boolean

    Private m_Flg As Boolean
    Private m_RVFlg As Boolean

    Private groupTables() As Collections.Hashtable
    Private groupColumn As Integer = 0
    Private toolTip As New ToolTip

    Private m_searchType As DiseaseSearchType

    Private m_sel_ICDDetailICD10ODSub As Boolean
    Private m_sel_ICDDetailComposition As Boolean
    Private m_sel_ICDDetailIDComposition As Boolean
    Private m_ViewType As ViewType

    '更新ツール(プログラムと同じフォルダに置く)
    Private Const UPDATETOOL As String = "UpdateTool.exe"

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the help menu item whose F1 shortcut
    ''' is set on the next line.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        'F1でヘルプを開く
        ヘルプToolStripMenuItem.ShortcutKeys = Keys.F1
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "メニュー処理"
    ''' <summary>
    ''' Close goes through the form's normal closing sequence rather than ending the process
    ''' directly.
    ''' </summary>
    Private Sub MenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 診断群分類アプリケーションを探して設定ファイルに書き込み、すぐに反映する
    ''' </summary>
    Private Sub 診断群分類アプリケーション設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 診断群分類アプリケーション設定ToolStripMenuItem.Click
        Dim dpcLink As New disPackDPCLink
        Dim strAppPath As String

        Try
            ' SetLink returns the chosen application path. An empty string means nothing was
            ' chosen, so the INI file and the globals are left unchanged.
            strAppPath = dpcLink.SetLink()
            '選択されなかった場合は何もしない
            If strAppPath = "" Then
                Exit Sub
            End If

            ' The path is stored under the FILEKEY section of INIFILE in the program folder. The
            ' globals are set right after, so the new setting is used in the current session too.
            Call WritePrivateProfileString(FILEKEY, "診断群分類アプリケーション", strAppPath, System.IO.Path.Combine(My.Application.Info.DirectoryPath, INIFILE))
            g_ExeFile = strAppPath
            g_fukuFlg = True
            ' The button is enabled only when the ICD10 box holds non-blank text; a value of only
            ' spaces trims to empty and leaves it disabled.
            ButtonFukuro.Enabled = Trim(TextBoxICDDetailICD10.Text) <> ""
        Catch ex As Exception
            ' In Visual Basic, Err.Number and Err.Description describe the exception just caught,
            ' so the message shows its code and text.
            MsgBox("致命的なエラーが発生しました" & vbCrLf & Err.Number & vbCrLf & Err.Description, vbOKOnly + vbExclamation, m_msgbox_title)
        End Try
    End Sub

    ''' <summary>
    ''' 更新ツールを起動する(引数：プログラムのファイル名、フォルダ、名称)
    ''' </summary>
    Private Sub 更新情報の確認ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 更新情報の確認ToolStripMenuItem.Click
        Dim strParam As String

        ' Three quoted arguments are built: the executable file name, its folder and the
        ' application title. The quotes keep a folder or title that contains spaces as a single
        ' argument.
        strParam = Chr(QUOTATION) & My.Application.Info.AssemblyName & ".exe" & Chr(QUOTATION) & " " & _
                   Chr(QUOTATION) & My.Application.Info.DirectoryPath & Chr(QUOTATION) & " " & _
                   Chr(QUOTATION) & My.Application.Info.Title & Chr(QUOTATION)
        ' The update tool is expected next to the program. The final 1 asks for a normal window,
        ' and the call's return value is not checked.
        Call shellExecute(0, "open", System.IO.Path.Combine(My.Application.Info.DirectoryPath, UPDATETOOL), strParam, My.Application.Info.DirectoryPath, 1)
    End Sub

    ''' <summary>
    ''' The working directory is the program folder, so a relative g_helpfile path resolves against
    ''' it.
    ''' </summary>
    Private Sub ヘルプToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ヘルプToolStripMenuItem.Click
        'ヘルプファイルはプログラムのフォルダから開く
        Call shellExecute(0, "open", g_helpfile, "", My.Application.Info.DirectoryPath, 1)
    End Sub

    Private Sub 標準病名マスタ作業班サイトToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 標準病名マスタ作業班サイトToolStripMenuItem.Click
        ' The shell opens g_url with whatever handler the system has for it, in the same way as
        ' the help file.
        Call shellExecute(0, "open", g_url, "", My.Application.Info.DirectoryPath, 1)
    End Sub
#End Region
End Class
