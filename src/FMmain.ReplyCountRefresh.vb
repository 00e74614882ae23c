' Runs an update on 俺の設定 on a worker thread, then redraws the form's controls on the UI thread.
Imports Microsoft.Web.WebView2.Core
Imports System.Runtime.CompilerServices
Imports System.Net.Mail

Partial Public Class FMmain
    Inherits System.Windows.Forms.Form

    Public Async Sub 起動時のレス数更新()
        Await Task.Run(Sub()
                           俺の設定.読込済スレッドのレス数更新()
                           ' Invoke is needed because Windows Forms controls may only be touched
                           ' from their UI thread.
                           Me.Invoke(Sub() 画面更新コントロール())
                       End Sub)
    End Sub
End Class
