' Part of a Windows Forms dialog class that holds fixed captions: a colon separator for processed
' key-item data, a new-setting label, and names for the six print header and footer positions.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmExcelTitleSet
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------
    '   解析Txtの位置
    '----------------------------------------------------------------------------
    'キー項目データ加工して格納する場合の情報（タブの６～７位置）
    Private Const mKEY_KUGI As String = ":"

    Private Const mMSG_NEW As String = "<新規設定>"

    '----------------------------------------------------------------------------
    '   印刷ヘッダー・フッター
    '----------------------------------------------------------------------------
    Private Const mMSG_SPACE As String = ""
    ''' <summary>
    ''' The header captions are in left, center, right order, and the footer captions follow the
    ''' same order.
    ''' </summary>
    Private Const mMSG_HEADER_LEFT As String = "ヘッダー左"
    Private Const mMSG_HEADER_CENTER As String = "ヘッダー中央"
    Private Const mMSG_HEADER_RIGHT As String = "ヘッダー右"
    Private Const mMSG_FOTTER_LEFT As String = "フッター左"
    Private Const mMSG_FOTTER_CENTER As String = "フッター中央"
    Private Const mMSG_FOTTER_RIGHT As String = "フッター右"

    ''' <summary>
    ''' Container for the form's non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
