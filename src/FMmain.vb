Imports System.IO.Path
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Web.WebView2.Core

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FMmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing until assigned, so reading a member through either field first requires a Nothing
    ''' check.
    ''' </summary>
    Private 一時ツリークリックグループ As グループクラス
    Private 一時ツリークリックホムペ As ホムペクラス
    ''' <summary>
    ''' An Enum field starts at the value 0 of 宣言.リスト種別, whether or not that type names a member
    ''' with value 0.
    ''' </summary>
    Private 一時どのリスト As 宣言.リスト種別

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend lets any code in the same assembly reach these controls, not only this form.
    ''' WithEvents ties each field to the methods whose Handles clause names it, so assigning a new
    ''' control moves those handlers from the old instance to the new one, and setting the field to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents Button2 As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents ToolStripButton12 As ToolStripButton
    Friend WithEvents ToolStripButton14 As ToolStripButton
    Friend WithEvents Button3 As Button
    Friend WithEvents TPグループ As TabPage
    Friend WithEvents TVグループ As TreeView
    Friend WithEvents ToolStrip8 As ToolStrip
    Friend WithEvents ToolStripButton20 As ToolStripButton
    Friend WithEvents CMSグループ As ContextMenuStrip
    Friend WithEvents グループから検索ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Button4 As Button
    Friend WithEvents B再検索 As Button
    Friend WithEvents グループを全レス読込ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripButton11 As ToolStripButton
    Friend WithEvents ToolStripButton21 As ToolStripButton
    Friend WithEvents 名前の変更ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton23 As ToolStripButton
    Friend WithEvents ToolStripButton22 As ToolStripButton
    ''' <summary>
    ''' This is a ToolStripDropDownButton, not the plain ToolStripButton its name suggests, so
    ''' clicking it opens its DropDownItems list, and any handler for this field must match that
    ''' type's events.
    ''' </summary>
    Friend WithEvents ToolStripButton2 As ToolStripDropDownButton
    Friend WithEvents 設定初期化ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ダウンロードログを削除ToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' This is also a ToolStripDropDownButton, so code that casts it or creates a replacement must
    ''' use the drop-down type, not ToolStripButton.
    ''' </summary>
    Friend WithEvents ToolStripButton3 As ToolStripDropDownButton
    Friend WithEvents 全タブをスマホに送るToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Gメール設定ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents 現在のスレッドをスマホに送るToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents グループに追加ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripButton1 As ToolStripButton
    ''' <summary>
    ''' An ImageList is a component, not a control, so it never sits in the form's Controls
    ''' collection. Controls pick its images by index or key, and reordering the images changes what
    ''' index-based references show.
    ''' </summary>
    Friend WithEvents ImageList1 As ImageList

End Class
