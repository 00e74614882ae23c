''' <summary>
''' Holds, as public string fields, the pieces used to build saved HTML pages, to assemble web
''' addresses for areas, boards, threads and single responses, and to cut parts out of fetched
''' pages. Extraction works by pairs: a "前" marker marks where a value starts and the matching "後"
''' marker marks where it ends, so the value is the text between them. The "引用変換" fields rebuild
''' quote links as hover popups, which the CSS in the first header styles. The "整正" pairs are search
''' and replacement texts for tidying the output. Every field is an instance field, so each instance
''' carries its own copy.
''' </summary>
Public Class タグアドクラス

    ''' <summary>
    ''' A page is built as header 1, then header 2, then the content, then the footer. This first
    ''' part opens head, declares Shift_JIS and holds the CSS that hides .description2 until its
    ''' .tooltip2 parent is hovered.
    ''' </summary>
    Public タグ02HTMLヘッダー1 As String = "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" + vbCrLf +
                                        "<html xmlns=""http://www.w3.org/1999/xhtml"">" + vbCrLf +
                                        "<head>" + vbCrLf +
                                        "<meta http-equiv=""Content-Type"" content=""text/html; charset=Shift_JIS"">" + vbCrLf +
                                        "<style type=""text/css"">" + vbCrLf +
                                        "body {  font-family: 'Hiragino Kaku Gothic Pro', 'Meiryo', sans-serif;margin: 0px 20px 1em 20px;font-size:86%;line-height:140%;}" + vbCrLf +
                                        ".tooltip2{" + vbCrLf +
                                        "    position: relative;" + vbCrLf +
                                        "    cursor: pointer;" + vbCrLf +
                                        "    display: inline-block;" + vbCrLf +
                                        "}" + vbCrLf +
                                        ".tooltip2 p{" + vbCrLf +
                                        "    margin:0;" + vbCrLf +
                                        "    padding:0;" + vbCrLf +
                                        "}" + vbCrLf +
                                        ".description2 {" + vbCrLf +
                                        "    display: none;" + vbCrLf +
                                        "    position: absolute;" + vbCrLf +
                                        "    padding: 1px;" + vbCrLf +
                                        "    font-size: 12px;" + vbCrLf +
                                        "    line-height: 1.6em;" + vbCrLf +
                                        "    color: #000;" + vbCrLf +
                                        "    border-radius: 5px;" + vbCrLf +
                                        "    background: #FFFFCC;" + vbCrLf +
                                        "    width: 800px;" + vbCrLf +
                                        "}" + vbCrLf +
                                        ".description2:before {" + vbCrLf +
                                        "    content: """";" + vbCrLf +
                                        "    position: absolute;" + vbCrLf +
                                        "    top: -24px;" + vbCrLf +
                                        "    right: 60%;" + vbCrLf +
                                        "    border: 15px solid transparent;" + vbCrLf +
                                        "    border-top: 15px solid #FFFFCC;" + vbCrLf +
                                        "    margin-left: -15px;" + vbCrLf +
                                        "    transform: rotateZ(180deg);" + vbCrLf +
                                        "}" + vbCrLf +
                                        ".tooltip2:hover .description2{" + vbCrLf +
                                        "    display: inline-block;" + vbCrLf +
                                        "    top: 30px;" + vbCrLf +
                                        "    left: 0px;" + vbCrLf +
                                        "}" + vbCrLf +
                                        "</style>"

    ''' <summary>
    ''' Closes head and opens a 98% wide single-cell table that holds all the page content.
    ''' </summary>
    Public タグ03HTMLヘッダー2 As String = "</head><body><table width=""98%""><tr><td>"
    Public タグ04HTMLフッター As String = "</td></tr></table></html>"

    ''' <summary>
    ''' Ends just after href and an opening quote, so the caller appends an address and then the "後"
    ''' field, which closes the quote and the link text.
    ''' </summary>
    Public タグ05HTML新レスヘッダー前 As String = "<p style=""background-color:#eee8aa;""><strong>既読レス</strong></p><p><a href=""" 'http://bakusai.com/thr_atmpc/acode=7/ctgid=339/bid=1245667/p=page_count/tp=1/"
    Public タグ06HTML新レスヘッダー後 As String = """><strong>すべてのレスを表示する</strong></a></p>"

    Public タグ05HTML新レスヘッダー中前 As String = "<p style=""background-color:#eee8aa;""><strong>ウェブで表示</strong></p><p><a href="""
    Public タグ06HTML新レスヘッダー中後 As String = """><strong>ウェブで最新５０レスを表示する</strong></a></p><p style=""background-color:#eee8aa;""><strong>最新レス</strong></p>"

    Public タグ07HTML検索結果ヘッダー前 As String = "<p style=""background-color:#eee8aa;""><strong>"
    Public タグ08HTML検索結果ヘッダー後 As String = "</strong></p>"

    ''' <summary>
    ''' The key fields join IDs into a path: a prefix ending in "acode=" takes the area, then アド02
    ''' and a category, アド03 and a board, アド04 and a thread.
    ''' </summary>
    Public アド00爆サイアドレス As String = "https://bakusai.com/"
    Public アド01キー地域 As String = "/acode="
    Public アド02キー板1 As String = "/ctgid="
    Public アド03キー板2 As String = "/bid="
    Public アド04キースレ As String = "/tid="

    Public アド05エリアトップ As String = "https://bakusai.com/areatop/acode="
    Public アド06エリアヘッダー As String = "https://bakusai.com/areaheader/acode="
    Public アド07エリアメニュー As String = "https://bakusai.com/areamenu/acode="
    Public アド08エリアメイン As String = "https://bakusai.com/areamain/acode="

    Public アド09掲示板 As String = "https://bakusai.com/thr_tl/acode="  ' + 地域
    Public アド10スレッド As String = "https://bakusai.com/thr_res/acode="  ' + 地域 + 掲示板 + スレッド
    Public アド11個別レス As String = "https://bakusai.com/thr_res_show/acode="  ' + 地域 + 掲示板 + スレッド + レス番号
    ''' <summary>
    ''' Page key, followed by a page number.
    ''' </summary>
    Public アド12固定p As String = "/p="
    Public アド13末尾標準 As String = "/tp=1/"
    Public アド14末尾最初 As String = "/tp=1/rw=1/"
    Public アド15末尾最新 As String = "1/tp=1/#down"

    ''' <summary>
    ''' Search query prefix; the query text follows directly after "q=".
    ''' </summary>
    Public アド16ぐぐる As String = "https://www.google.co.jp/search?q="

    '解析のため（HTML）、デザイン変更の時は要改定--------------------------------------------------------------
    Public タグ09判定HTM解析タグレスあり As String = " <div class=""article res_list_article"""
    Public タグ10判定HTM解析タグレスなし As String = "<dl id=""res_list""><hr>"


    Public タグ11オグタイトル前 As String = "<meta property=""og:title"" content="""
    Public タグ12オグタイトル後 As String = """>"

    Public タグ13タイトル前 As String = "<title>"
    Public タグ14タイトル後 As String = "</title>"
    Public タグ15タイトル用前 As String = "<p style=""background-color:#afeeee;""><strong>"
    Public タグ16タイトル用後 As String = "</strong></p>"

    Public タグ17掲示板前 As String = "<meta property=""og:site_name"" content="""
    Public タグ18掲示板後 As String = """>"
    Public タグ19地域カッター As String = "爆サイ.com"

    Public タグ20取得日時前 As String = "<span class=""posts"" itemprop=""datePublished"">"
    Public タグ21取得日時後 As String = "</span>"

    Public タグ22レス分解 As String = "<div class=""article res_list_article"""

    Public タグ23本文タイトル前 As String = "<dl class=""thr_top restitle_sticky""><dt class=""titleheader"">"
    Public タグ24本文タイトル後 As String = "</dt></dl>"

    Public タグ25スレ主本文前 As String = "<div id=""threadBody"" itemprop=""articlebody"">"
    Public タグ26スレ主本文後 As String = "<dl id=""res_list"">"

    'レス解析ーーー3
    Public タグ27レスエリアカッター前 As String = "id=""res_list"""                  '<dl id="res_list">・・・・・・<td class="thrWholeRight"
    Public タグ28レスエリアカッター後 As String = "<td class=""thrWholeRight"""

    ''' <summary>
    ''' Ends before the closing bracket, so it also matches divs whose class continues, such as
    ''' "article res_list_article".
    ''' </summary>
    Public タグ29レス前 As String = "<div class=""article"""                        '改行"<div class="article"        '<div class="article" data-res_num="2">
    Public タグ30レス後 As String = "</dd></div>"

    ''' <summary>
    ''' The response number is the text between the two markers: in
    ''' id="res12"&gt;&lt;hr&gt;&lt;dt&gt; the value is 12.
    ''' </summary>
    Public タグ31番号前 As String = "id=""res"           '}                       '<div class="article" data-res_num="1">
    Public タグ32番号後 As String = """><hr><dt>"

    Public タグ33時間前 As String = "<span itemprop=""commentTime"">"

    ''' <summary>
    ''' The same closing text as タグ21 and タグ36, so a search for it must start after the matching "前"
    ''' marker or it hits an earlier span.
    ''' </summary>
    Public タグ34時間後 As String = "</span>"

    '<dd Class="body "><div Class="resbody" itemprop="commentText">
    Public タグ35本文前 As String = "<dd Class=""body ""><div Class=""resbody"" itemprop=""commentText"">"
    ''' <summary>
    ''' The body runs only to the first closing span after its start marker.
    ''' </summary>
    Public タグ36本文後 As String = "</span>"       '</span></nobr><br>・・・・・・・・・<br><br>

    '関連スレ
    Public タグ37関連前スレカッター前 As String = "<span>前スレ</span>"  'もしくは　前スレテストスレです ここから
    Public タグ38関連前スレカッター後 As String = "title_overflow"        '<a href="/thr_res/acode=7/ctgid=103/bid=6671082/tid=42243033/tp=1/rw=1/">マリンコ「懇親会で、幹事さん買ってみてぇ～・・」</a></div>

    Public タグ39関連次スレカッター前 As String = "sre_tsugi"        '<span>次スレ</span>
    Public タグ40関連次スレカッター後 As String = "title_overflow"        '<a href="/thr_res/acode=7/ctgid=103/bid=6671082/tid=42243033/tp=1/rw=1/">マリンコ「懇親会で、幹事さん買ってみてぇ～・・」</a></div>

    ''' <summary>
    ''' Links found this way start with "/thr_res", which タグ整正2 turns into a full address.
    ''' </summary>
    Public タグ41関連前スレ前 As String = "<a href="""             '<a href="/thr_res/acode=7/ctgid=103/bid=6671082/tid=42243033/tp=1/rw=1/">マリンコ「懇親会で、幹事さん買ってみてぇ～・・」</a>
    Public タグ42関連前スレ後 As String = """>"          '<a href="/thr_res>マリンコ

    Public タグ43関連次スレ前 As String = "<a href="""             '<a href="/thr_res/acode=7/ctgid=103/bid=6671082/tid=42243033/tp=1/rw=1/">マリンコ「懇親会で、幹事さん買ってみてぇ～・・」</a>
    Public タグ44関連次スレ後 As String = """>"

    '引用を有効にする、の処理　＞＞194　＞＞ｂｖ９８９ｎｇｎｇｂｅｒ
    Public タグ45引用アンカー前 As String = "へ返信""><span Class=""blue"">#"
    Public タグ46引用アンカー後 As String = "</span></a>"

    ''' <summary>
    ''' The quoted response text sits inside this single-quoted attribute, up to the text of タグ48.
    ''' </summary>
    Public タグ47引用レス本文カッター前 As String = "<span data-tipso='"
    Public タグ48引用レス本文カッター後 As String = "' class=""resOverlay"">"

    Public タグ49引用レス本文抜取前 As String = "<div class=""resOverlayShow""><ul><li id=""res_block"">"
    Public タグ50引用レス本文抜取後 As String = "</li></ul></div>"

    ' 引用

    Public タグ引用変換1 As String = "<span data-tipso='"
    Public タグ引用変換2 As String = "' class=""resOverlay"">"
    ''' <summary>
    ''' The escaped form of "&gt;&gt;" as it appears in HTML.
    ''' </summary>
    Public タグ引用変換3 As String = "&gt;&gt;"
    Public タグ引用変換4 As String = "</a></span>"
    ''' <summary>
    ''' The quote is wrapped in a tooltip2 div holding a description2 div, and タグ引用変換7 closes both.
    ''' </summary>
    Public タグ引用変換5 As String = "<div class=""tooltip2"">"
    Public タグ引用変換6 As String = "<div class=""description2"">"
    Public タグ引用変換7 As String = "</div></div>"

    ' 修正

    Public タグ整正1前 As String = "<br />"
    Public タグ整正1後 As String = "<br>"
    Public タグ整正2前 As String = "<a href=""/thr_res"
    Public タグ整正2後 As String = "<a href=""https://bakusai.com/thr_res"

    ''' <summary>
    ''' One non-overlapping replace pass turns four breaks into two, so longer runs are not reduced
    ''' to one.
    ''' </summary>
    Public タグ整正3前 As String = "<br><br>"
    Public タグ整正3後 As String = "<br>"


    Public タグ整正4前 As String = ""
    Public タグ整正4後 As String = ""

    Public タグ整正5前 As String = ""
    Public タグ整正5後 As String = ""

End Class
