' Prints a list of the entries (通号) chosen by the caller, laying out as many entries per page as
' fit. The caller must call Initialize and then SetContents, passing a Collection of clsContents
' keyed by ID, the sorted ID array and the selected ID array. btnPrint_Click picks one array and
' resets the shared cursor and page counter. pd.Print then raises pd_PrintPage once per page. Each
' page resumes at mintContIndex, wraps long fields with SetPrintFields and draws each entry with
' PrintContents. The layout values worked out on page 1 are kept in fields and reused on every
' later page.
Imports System.Drawing.Printing
Public Class frmPrintList

    ''' <summary>
    ''' Index 0 is the 選択箇所 option and index 1 is 全件; btnPrint_Click reads only index 0 to choose
    ''' which ID array to print.
    ''' </summary>
    Private rbPrintOption() As RadioButton
    Private pd As PrintDocument

    ''' <summary>
    ''' Reset to 0 before each print run; reaching 1 in pd_PrintPage is what triggers the one-time
    ''' layout calculation.
    ''' </summary>
    Private mintPrintPage As Integer

    Private mcolContents As Collection      'データセット内の有効な通号の配列
    Private mstrSortedContIDArray() As String       '通号IDを整列した配列
    Private mstrSelectedContIDArray() As String     '選択した通号IDの配列
    ''' <summary>
    ''' Cursor shared across PrintPage calls: an entry that does not fit stays unconsumed, so the
    ''' next page starts with it.
    ''' </summary>
    Private mintContIndex As Integer        '作成した通号データを表す配列のインデックス
    ''' <summary>
    ''' Holds a reference to one of the two arrays passed to SetContents, so its order is the print
    ''' order.
    ''' </summary>
    Private mstrPrintContIDArray() As String    '印刷データとなる通号IDの配列
    Private PrintFont As Font

    '印刷レイアウトに関する定数
    Private Const PAPER_MARGIN_LEFT As Single = 100 / 254 * 100
    Private Const PAPER_MARGIN_TOP As Single = 100 / 254 * 100
    Private Const PAPER_MARGIN_RIGHT As Single = 100 / 254 * 100
    Private Const PAPER_MARGIN_BOTTOM As Single = 60 / 254 * 100
    Private Const DATA_MARGIN_LEFT As Single = 100 / 254 * 100

    Private Const HEADER_STRING As String = "DVD-ROM版 婦人公論"
    Private Const FOOTER_STRING As String = "このデータの無断複写・転写を禁止します。著作権は見本出版または情報提供者に帰属します。"

    '　印刷用の作業領域
    Private mActPrintArea As RectangleF     '実際の印刷領域

    Private msglTextHeight As Single        'テキストの高さ
    ''' <summary>
    ''' All vertical layout counts in rows of this height, which is 1.5 times the font height.
    ''' </summary>
    Private msglRowHeight As Single         '行高
    Private msglCaptionX(1) As Single       '見出し項目X座標[一般項目、個別項目]
    Private msglFieldValueX(1) As Single    '項目値のX座標[一般項目、個別項目]

    Public Sub Initialize()

        ' SetContents and btnPrint_Click index this array, so Initialize must run before either of
        ' them.
        rbPrintOption = New RadioButton() {rbPrintOption1, rbPrintOption2}

        '印刷処理に必要なオブジェクトの初期化
        pd = New PrintDocument()
        AddHandler pd.PrintPage, AddressOf pd_PrintPage

    End Sub

    Public Sub SetContents(ByVal colContents As Collection, ByVal SortedContIDArray() As String, ByVal SelectedContIDArray() As String)

        'すべてのデータを参照する
        mcolContents = colContents
        mstrSortedContIDArray = SortedContIDArray
        mstrSelectedContIDArray = SelectedContIDArray

        '印刷項目指定のラジオボタンに項目数を表示
        rbPrintOption(0).Text = "選択箇所 (" & mstrSelectedContIDArray.Length & "件)"
        rbPrintOption(1).Text = "全件 (" & mstrSortedContIDArray.Length & "件)"
        '既定値は「選択箇所」
        rbPrintOption(0).Checked = True

    End Sub

    Private Sub frmPrintList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnPrinterSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinterSetting.Click
        Dim dlg As New PrintDialog

        dlg.AllowSomePages = False
        ' The dialog is bound to pd itself, so a printer chosen here is the one btnPrint_Click
        ' prints to; page ranges are turned off because pages are produced by the cursor.
        dlg.Document = Me.pd
        dlg.ShowDialog(Me)

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        If rbPrintOption(0).Checked = True Then
            mstrPrintContIDArray = mstrSelectedContIDArray
        Else
            mstrPrintContIDArray = mstrSortedContIDArray
        End If

        '先頭の印刷データを示すインデックスのセット
        mintContIndex = 0

        '印刷データの初期化
        mintPrintPage = 0

        '　印刷の実行
        '　印刷フォントの決定
        PrintFont = New Font("ＭＳ Ｐゴシック", 9)
        '　印刷ドキュメント名
        pd.DocumentName = "DVD-ROM版 婦人公論 検索結果"
        ' The Single constants are converted to Integer for Margins, so about 39.37 becomes 39 and
        ' about 23.62 becomes 24.
        pd.DefaultPageSettings.Margins = New Margins(PAPER_MARGIN_LEFT, PAPER_MARGIN_TOP, PAPER_MARGIN_RIGHT, PAPER_MARGIN_BOTTOM)

        ' pd_PrintPage is raised repeatedly until it sets HasMorePages to False; the font is
        ' disposed only after that, because every page draws with it.
        pd.Print()
        PrintFont.Dispose()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim g As Graphics = e.Graphics

        ' On page 1 only, the print area, the row height and the column X positions are computed.
        ' Column widths come from measuring fixed sample strings in PrintFont, so the value column
        ' sits at the label X plus the width of the widest expected label.
        mintPrintPage += 1

        '　１ページの開始時にのみ実行する処理

        If mintPrintPage = 1 Then

            '　印刷可能な領域
            mActPrintArea = GetActualPrintBounds(e.MarginBounds, PrinterInfo.GetActualPrintArea(g))

            '　１行の高さを取得
            msglTextHeight = PrintFont.GetHeight(g)
            '　行高は１行あたりの余白込みの高さとする
            msglRowHeight = msglTextHeight * 1.5

            '見出し、値のＸ座標を設定
            '【左メニュー】

            '見出し項目名のX座標設定
            '    1件あたりの印刷部の左余白のX座標を取得
            msglCaptionX(0) = mActPrintArea.X + DATA_MARGIN_LEFT

            '【個人情報】
            '項目値の開始位置=見出し名称の開始位置+見出し名称の文字列幅+若干の余白
            msglFieldValueX(0) = msglCaptionX(0) + g.MeasureString("執筆者・広告主あああ", PrintFont).Width
            '見出し項目名のX座標設定(連絡先)
            '項目値の開始位置=見出し名称の開始位置+見出し名称の文字列幅+若干の余白
            msglCaptionX(1) = msglFieldValueX(0) + g.MeasureString("999号 (999巻999号)ああああ", PrintFont).Width
            '項目値(連絡先)
            '項目値の開始位置=見出し名称の開始位置+見出し名称の文字列幅+若干の余白
            msglFieldValueX(1) = msglCaptionX(1) + g.MeasureString("発行年月日ああ", PrintFont).Width

        End If

        '**************************************************************************************************
        '　ページごとの処理
        '**************************************************************************************************

        '　ヘッダの描画
        g.DrawString(HEADER_STRING, PrintFont, Brushes.Black, mActPrintArea.X, mActPrintArea.Y)

        '　ページ番号・文末記述等の描画
        Dim strPageNum As String = mintPrintPage & "ページ目"
        ' Right-aligns the page number: the right edge of the print area minus the measured width
        ' of the text.
        Dim sglPageNumX As Single = mActPrintArea.X + mActPrintArea.Width - g.MeasureString(strPageNum, PrintFont).Width
        g.DrawString(strPageNum, PrintFont, Brushes.Black, sglPageNumX, mActPrintArea.Y)

        '　このページに印刷されるべき行数は
        Dim sglRegionHeight As Single       '印刷領域の高さ
        Dim intRemainRows As Integer        'ページに出力可能な残行数
        Dim sglCurY As Single               '現在のY座標
        Dim sglDataMarginRight As Single    '　右側の項目値のX座標
        Dim objCont As clsContents          'データとなる通号

        '１ページに出力可能な残行数を取得
        sglRegionHeight = mActPrintArea.Height - msglRowHeight * 4
        ' Four rows are reserved: two for the header and blank line at the top, two for the
        ' footer. VB's \ converts the Single operands to Long (rounding) before dividing; e.g.
        ' height 1000 and row 20 give (1000-80)\20 = 46 rows.
        intRemainRows = sglRegionHeight \ msglRowHeight        '整数商

        '　各通号の印刷データの開始Y座標を計算
        '　開始Y座標はヘッダ分を引いたY座標とする
        sglCurY = mActPrintArea.Y + msglRowHeight * 2

        '　各項目値のX座標
        '    ＜右側＞　第１項目のX座標+各項目分の印刷幅
        sglDataMarginRight = mActPrintArea.X + mActPrintArea.Width - msglFieldValueX(0)

        '　印刷データ配列のすべてについて
        While mintContIndex < mstrPrintContIDArray.Length
            '印刷データのデータオブジェクト
            objCont = mcolContents.Item(mstrPrintContIDArray(mintContIndex))

            '　まず　タイトル、執筆者・広告主を配列に割り当て
            objCont.PrintTitle = SetPrintFields(objCont.Field_Title, g, sglDataMarginRight)
            ' The wrap width is the distance from the value column to the right edge of the print
            ' area. An entry deferred to the next page is wrapped again there.
            objCont.PrintAuthor = SetPrintFields(objCont.Field_Author, g, sglDataMarginRight)

            '　印刷に必要な行数をカウント
            '固定項目の項目数は７項目（タイトル、執筆者・広告主は配列の行数分）
            Dim intNeedRows As Integer      '印刷に必要な行数
            ' The seven fixed rows are volume, date, special issue, category, genre, page and
            ' Disc, plus one row per wrapped line. Each entry also consumes one blank separator
            ' row, so with 2 title lines and 1 author line it needs 10 rows and takes 11 from the
            ' remaining count.
            intNeedRows = 7 + objCont.PrintTitle.Length + objCont.PrintAuthor.Length

            '　残行数チェックここで行う
            ' An entry that does not fit even an empty page is printed alone on its page, cut at
            ' the bottom, so that printing moves on.
            If intNeedRows >= intRemainRows AndAlso sglCurY > mActPrintArea.Y + msglRowHeight * 2 Then Exit While

            '　残行数の印字が必要行数以内であれば
            '　１件あたりの印刷データを出力
            PrintContents(objCont, g, sglCurY)
            '　残行数をアップデート
            intRemainRows -= intNeedRows + 1
            '　印刷開始座標を加算
            sglCurY += (msglRowHeight * (intNeedRows + 1))

            '　次のデータ配列へ
            mintContIndex += 1

        End While

        '**************************************************************************************************
        '　すべてのページでの処理
        '**************************************************************************************************

        '　フッタの描画
        g.DrawString(FOOTER_STRING, PrintFont, Brushes.Black, mActPrintArea.X, mActPrintArea.Y + mActPrintArea.Height - msglTextHeight)

        '　後続のページが存在するかどうか判定
        If mintContIndex < mstrPrintContIDArray.Length Then
            '　続ページがあれば
            e.HasMorePages = True
        Else
            '　最終ページなら
            e.HasMorePages = False
            ' Reaching the last page also closes this form.
            Me.Close()
        End If

    End Sub

    '１件分の通号データの印刷
    '  objCont   通号データ
    '  g         Graphicsオブジェクト
    '  sglCurY   行の先頭座標
    Private Sub PrintContents(ByVal objCont As clsContents, ByVal g As Graphics, ByVal sglCurY As Single)
        ' Rows are drawn in the same count that pd_PrintPage reserves (seven fixed rows plus the
        ' wrapped lines), so adding or removing a row here means changing that count as well.
        Dim sglCapX As Single       '見出し項目のX座標
        Dim sglDataX As Single      '項目値のX座標

        '各項目の印刷
        '　項目ラベル及び値の印刷
        '　値の印字開始座標は、ラベルの印字開始座標+ラベルの印字幅

        '　項目ラベルの印刷開始座標
        sglCapX = msglCaptionX(0)
        '　値の印刷開始座標は、選んだフォントによって
        '　文字間の余白が空く関係から、ラベル名称とは無関係に
        '   配置します
        sglDataX = msglFieldValueX(0)

        '　値の印刷
        g.DrawString("通号（巻号）", PrintFont, Brushes.Black, sglCapX, sglCurY)
        g.DrawString(objCont.Field_Vol, PrintFont, Brushes.Black, sglDataX, sglCurY)
        sglCurY += msglRowHeight
        g.DrawString("発行年月日", PrintFont, Brushes.Black, sglCapX, sglCurY)
        g.DrawString(objCont.Field_PubDate, PrintFont, Brushes.Black, sglDataX, sglCurY)
        sglCurY += msglRowHeight
        g.DrawString("特集号名", PrintFont, Brushes.Black, sglCapX, sglCurY)
        g.DrawString(objCont.Field_SpecialVol, PrintFont, Brushes.Black, sglDataX, sglCurY)
        sglCurY += msglRowHeight
        g.DrawString("種別", PrintFont, Brushes.Black, sglCapX, sglCurY)
        g.DrawString(objCont.Field_Category, PrintFont, Brushes.Black, sglDataX, sglCurY)
        sglCurY += msglRowHeight
        g.DrawString("目次区分", PrintFont, Brushes.Black, sglCapX, sglCurY)
        g.DrawString(objCont.Field_Genre, PrintFont, Brushes.Black, sglDataX, sglCurY)
        sglCurY += msglRowHeight
        g.DrawString("頁", PrintFont, Brushes.Black, sglCapX, sglCurY)
        g.DrawString(objCont.Field_Page, PrintFont, Brushes.Black, sglDataX, sglCurY)
        sglCurY += msglRowHeight

        ' The label shares its row with the first wrapped line; SetPrintFields always returns at
        ' least one line, so this row is always filled.
        g.DrawString("タイトル", PrintFont, Brushes.Black, sglCapX, sglCurY)
        '   行数はは配列に格納済みのため配列の行数分印字する
        For intCnt As Integer = 0 To objCont.PrintTitle.Length - 1
            g.DrawString(objCont.PrintTitle(intCnt), PrintFont, Brushes.Black, sglDataX, sglCurY)
            sglCurY += msglRowHeight
        Next

        g.DrawString("執筆者・広告主", PrintFont, Brushes.Black, sglCapX, sglCurY)
        '   行数はは配列に格納済みのため配列の行数分印字する
        For intCnt As Integer = 0 To objCont.PrintAuthor.Length - 1
            g.DrawString(objCont.PrintAuthor(intCnt), PrintFont, Brushes.Black, sglDataX, sglCurY)
            sglCurY += msglRowHeight
        Next
        ' Disc is drawn on the row after the last author line, which is the seventh fixed row in
        ' the count.
        g.DrawString("Disc", PrintFont, Brushes.Black, sglCapX, sglCurY)
        g.DrawString(objCont.Field_Disc, PrintFont, Brushes.Black, sglDataX, sglCurY)

    End Sub

    '印刷データの割付
    '　→要素数１で初期化した文字列の配列を返す
    '　
    '　str　     割り当てる文字列
    '　MaxWidth  1行に印字可能な文字列の最大長
    Private Function SetPrintFields(ByVal str As String, ByVal g As Graphics, ByVal MaxWidth As Single) As String()
        Dim strWork As String   '作業用文字列
        Dim intLineIdx As Integer   '取得中の文字列インデックス
        Dim sngWidth As Single  '文字列幅
        Dim intRow As Integer   '現在の行インデックス
        ' Starts with a single empty line, so an empty field returns {""} and still takes one row.
        Dim strRetValue(0) As String   '戻り値
        intRow = 0
        strRetValue(intRow) = ""

        ' A Nothing field throws here on .Length.
        For intLineIdx = 0 To str.Length - 1

            '　一文字ずつ取り出し
            strWork = str.Substring(intLineIdx, 1)

            '１行単位での文字列幅を取得
            sngWidth = g.MeasureString(strRetValue(intRow) & strWork, PrintFont).Width

            '文字列幅が列幅を超えている場合
            If sngWidth > MaxWidth Then
                '行内容を次の行に設定
                intRow += 1
                ' Greedy character wrap: if the current line plus the next character is wider than
                ' MaxWidth, that character starts a new line. E.g. with a width that fits 3
                ' characters, "ABCDE" becomes {"ABC", "DE"}.
                ReDim Preserve strRetValue(intRow)
                strRetValue(intRow) = strWork
            Else
                '超えていなければ文字列を追加
                strRetValue(intRow) = strRetValue(intRow) & strWork
            End If

        Next

        SetPrintFields = strRetValue

    End Function

    '　印刷可能な領域を取得する
    Private Function GetActualPrintBounds(ByVal MarginBounds As Rectangle, ByVal PrinterBounds As RectangleF) As RectangleF
        ' Expresses the margin corner relative to PrinterBounds' origin, e.g. margin 39.37 and
        ' PrinterBounds.X 25 give X 14.37, with the MarginBounds size.
        Dim rect As RectangleF = New RectangleF(PAPER_MARGIN_LEFT - PrinterBounds.X, PAPER_MARGIN_TOP - PrinterBounds.Y, _
                                                MarginBounds.Width, MarginBounds.Height)
        '　印刷領域の開始座標が負の値の場合
        With rect
            ' If the printable area begins at or beyond the margin, the origin is pinned at 0 and
            ' the width shrinks by the left margin instead.
            If .X <= 0 Then
                .X = 0
                .Width = MarginBounds.Width - PAPER_MARGIN_LEFT
            End If
            ' Clips the width so the area never runs past the printer's printable width.
            If PrinterBounds.Width < .X + .Width Then
                .Width = PrinterBounds.Width - .X
            End If
            ' Same clamp for the top edge, but the height is reduced by the bottom margin
            ' constant.
            If .Y <= 0 Then
                .Y = 0
                .Height = MarginBounds.Height - PAPER_MARGIN_BOTTOM
            End If
            ' Clips the height to the printable height, so the footer, drawn one text height above
            ' the bottom of this area, stays on the page.
            If PrinterBounds.Height < .Y + .Height Then
                .Height = PrinterBounds.Height - .Y
            End If
        End With

        GetActualPrintBounds = rect

    End Function


End Class
