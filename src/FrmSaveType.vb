''' <summary>
''' Lets the user choose between two save types, storing 1 or 2 in the shared D_SaveType2 when OK is
''' clicked, or 3 when Button1 closes the form. The Load handler preselects the radio button that
''' matches the current D_SaveType2. When the Check box is ticked, OK also reads every line of
''' setup.ini into shared variables, replaces D_SaveType with the new choice and writes the whole
''' file back in the same order. The reading and writing blocks must list fields in exactly the same
''' sequence, so a field added to one must be added to the other at the same position.
''' </summary>
Public Class FrmSaveType

    ''' <summary>
    ''' Folder under the user's roaming application data that holds setup.ini; it is read and
    ''' rewritten there.
    ''' </summary>
    Dim EnvPath As String = _
  System.Environment.GetFolderPath( _
  System.Environment.SpecialFolder.ApplicationData) & "\WorkPhotoMaker"

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        ' Any state other than rdbSave1 checked maps to 2, so D_SaveType2 is always 1 or 2 after
        ' this branch.
        If rdbSave1.Checked = True Then
            D_SaveType2 = 1
        Else
            D_SaveType2 = 2
        End If

        ' Only when the box is ticked is the choice written to disk; otherwise only D_SaveType2
        ' changes and setup.ini is untouched.
        If Check.Checked = True Then

            Dim GetFileData As String
            Dim data As String

            GetFileData = ""

            Dim sh As Short
            ' FreeFile returns an unused file number for the legacy FileOpen/LineInput calls.
            sh = FreeFile()
            FileOpen(sh, EnvPath & "\setup.ini", OpenMode.Input)

            ' The first line is read and discarded; it is replaced by a fixed value when the file
            ' is rewritten.
            data = LineInput(sh)        'バージョン

            data = LineInput(sh)
            ' Each line arrives as a string and is implicitly converted to the target variable's
            ' type, so a non-numeric line in a numeric slot raises a conversion error here.
            W_Locate.X = data

            data = LineInput(sh)
            W_Locate.Y = data
            data = LineInput(sh)
            W_SizeW = data
            data = LineInput(sh)
            W_SizeH = data
            data = LineInput(sh)
            W_Max = data

            data = LineInput(sh)
            D_Path = data
            data = LineInput(sh)
            D_CoName = data
            data = LineInput(sh)
            ' This value is read only to keep the file position in step; it is overwritten from
            ' D_SaveType2 before the rewrite.
            D_SaveType = data
            data = LineInput(sh)
            D_PagePrint = data
            data = LineInput(sh)
            D_Blank = data
            data = LineInput(sh)
            D_Yohaku = data
            data = LineInput(sh)
            D_CountStart = data
            data = LineInput(sh)
            D_PrintSize = data
            data = LineInput(sh)
            D_PrintSizeC = data
            data = LineInput(sh)
            Ryomen = data
            data = LineInput(sh)
            D_PhotoStyle = data
            data = LineInput(sh)
            D_PhotoLine = data
            data = LineInput(sh)
            D_TextStyle = data
            data = LineInput(sh)
            D_TextLine = data
            data = LineInput(sh)                '"表紙印刷の有り無し"
            D_CoverP = data
            data = LineInput(sh)                '"補助線の入力"
            D_HojoLine = data

            data = LineInput(sh)                '種別()
            D_Title = data
            data = LineInput(sh)                '工事番号
            D_KouNo = data
            data = LineInput(sh)                '年度
            D_Nendo = data
            data = LineInput(sh)                '工種下２
            D_Kou = data
            data = LineInput(sh)                '種別下２
            D_Dai = data
            data = LineInput(sh)                '細別下２
            D_Gou = data
            data = LineInput(sh)                '工事名
            D_KouName = data
            data = LineInput(sh)                '工事箇所
            D_KouKasyo = data
            data = LineInput(sh)                '数量等の付加事項
            D_KouAdd = data
            data = LineInput(sh)                '工期
            D_Kouki = data
            data = LineInput(sh)                '工事着手
            D_Chaku = data
            data = LineInput(sh)                '工事終了
            D_Shun = data

            data = LineInput(sh)                'Ver2．21
            D_Sekou = data
            data = LineInput(sh)                'Ver2．21
            D_Nengo = data


            data = LineInput(sh)                'Ver3．01
            D_CoverF = data
            data = LineInput(sh)                'Ver3．01
            D_CoverText = data
            data = LineInput(sh)                'Ver3．01
            D_TitleF = data
            data = LineInput(sh)                'Ver3．03
            D_TitleK = data
            data = LineInput(sh)                'Ver3．01
            D_TextF = data
            data = LineInput(sh)                'Ver3．03
            D_PDF_CoverF = data
            data = LineInput(sh)                'Ver3．03
            D_PDF_CoverText = data
            data = LineInput(sh)                'Ver3．03
            D_PDF_TitleF = data
            data = LineInput(sh)                'Ver3．03
            D_PDF_TitleK = data
            data = LineInput(sh)                'Ver3．03
            D_PDF_TextF = data
            data = LineInput(sh)                '"印刷品質"
            PrintImgQ = data

            data = LineInput(sh)                'Ver3．10

            ' The line read just above becomes D_FileName.
            D_FileName = data                   '変更   ver 1.11 @@@@@@@@@@@@@@@@

            ' LineInput splits on line breaks, so multi-line free text is stored as several lines
            ' followed by a marker line; this loop gathers lines until that marker.
            Do

                data = LineInput(sh)
                '"コメント終了サイン"を判定（名称は任意）
                If data = "コメント終了サイン" Then Exit Do
                GetFileData = GetFileData & data & vbNewLine

            Loop Until data = "コメント終了サイン"

            ' Removes the two-character line break appended after the last line; for lines "a" and
            ' "b", "a" & vbNewLine & "b" & vbNewLine has length 6 and Left(…, 4) gives "a" &
            ' vbNewLine & "b".
            GetFileData = Strings.Left(GetFileData, Len(GetFileData) - 2) 'vbCrLfの文字数を引く

            D_Text1 = GetFileData

            GetFileData = ""

            ' Second free-text block, read with the same marker rule as the first.
            Do
                data = LineInput(sh)
                '"コメント終了サイン"を判定（名称は任意）
                If data = "コメント終了サイン" Then Exit Do
                GetFileData = GetFileData & data & vbNewLine
            Loop Until data = "コメント終了サイン"

            GetFileData = Strings.Left(GetFileData, Len(GetFileData) - 2) 'vbCrLfの文字数を引く

            D_Text2 = GetFileData

            GetFileData = ""

            ' The input handle must be closed before the same file is reopened for output below.
            FileClose(sh)

            ' Only the save type differs from what was read, so the rewrite preserves every other
            ' setting.
            D_SaveType = D_SaveType2            '  現在の保存形式を次回起動時の設定にする


            '変更     
            '
            '工事写真基本データファイルへの入力
            '
            sh = FreeFile()                               'ファイル番号を取得

            '★新規
            FileOpen(sh, EnvPath & "\setup.ini", OpenMode.Output)
            ' The first line is always written as this fixed ID, whatever was read from the file.
            PrintLine(sh, "4.0.0")                                              'ID
            PrintLine(sh, W_Locate.X)
            PrintLine(sh, W_Locate.Y)
            PrintLine(sh, W_SizeW)
            PrintLine(sh, W_SizeH)
            PrintLine(sh, W_Max)

            PrintLine(sh, D_Path)
            PrintLine(sh, D_CoName)
            PrintLine(sh, D_SaveType)
            PrintLine(sh, D_PagePrint)
            PrintLine(sh, D_Blank)
            PrintLine(sh, D_Yohaku)
            PrintLine(sh, D_CountStart)
            PrintLine(sh, D_PrintSize)
            PrintLine(sh, D_PrintSizeC)
            PrintLine(sh, Ryomen)
            PrintLine(sh, D_PhotoStyle)
            PrintLine(sh, D_PhotoLine)
            PrintLine(sh, D_TextStyle)
            PrintLine(sh, D_TextLine)
            PrintLine(sh, D_CoverP)
            PrintLine(sh, D_HojoLine)

            PrintLine(sh, D_Title)               '種別()
            PrintLine(sh, D_KouNo)               '工事番号
            PrintLine(sh, D_Nendo)               '年度
            PrintLine(sh, D_Kou)                 '工種下２
            PrintLine(sh, D_Dai)                 '種別下２
            PrintLine(sh, D_Gou)                 '細別下２
            PrintLine(sh, D_KouName)             '工事名
            PrintLine(sh, D_KouKasyo)            '工事箇所
            PrintLine(sh, D_KouAdd)              '数量等の付加事項
            PrintLine(sh, D_Kouki)               '工期
            PrintLine(sh, D_Chaku)               '工事着手
            PrintLine(sh, D_Shun)                '工事終了

            PrintLine(sh, D_Sekou)               '工事施工
            PrintLine(sh, D_Nengo)               '年度元号

            PrintLine(sh, D_CoverF)              'Ver3．01
            PrintLine(sh, D_CoverText)           'Ver3．01
            PrintLine(sh, D_TitleF)              'Ver3．01
            PrintLine(sh, D_TitleK)              'Ver3．03
            PrintLine(sh, D_TextF)               'Ver3．01

            PrintLine(sh, D_PDF_CoverF)              'Ver3．03
            PrintLine(sh, D_PDF_CoverText)           'Ver3．03
            PrintLine(sh, D_PDF_TitleF)              'Ver3．03
            PrintLine(sh, D_PDF_TitleK)          'Ver3．03
            PrintLine(sh, D_PDF_TextF)           'Ver3．03


            PrintLine(sh, PrintImgQ)             '印刷品質


            PrintLine(sh, D_FileName)               '変更        ver1．11

            ' D_Text1 can contain line breaks, which PrintLine writes unchanged; the following
            ' marker line is what lets the reading loop rebuild it.
            PrintLine(sh, D_Text1)          'その他①
            PrintLine(sh, "コメント終了サイン")        '改行を含む場合用（ver2.13）
            PrintLine(sh, D_Text2)          'その他②
            PrintLine(sh, "コメント終了サイン")        '改行を含む場合用（ver2.13）

            FileClose(sh)

            ' Shown only after the settings file has been rewritten.
            MsgBox("保存形式を変更は「初期設定」から行うことができます。")

        End If

        ' Closes the form in both branches, after D_SaveType2 has been set.
        Me.Close()

    End Sub

    Private Sub FrmSaveType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Ver2.31
        '保存文字
        If DN <> " 【工事写真モード】" Then '  ver2.43
            rdbSave1.Text = "画像データをフォルダに出力する"
            rdbSave2.Text = "画像データを１つのファイルにまとめて保存する"
        End If

        ' Any value other than 2, including 3 left by Button1, selects the first option.
        If D_SaveType2 = 2 Then
            rdbSave2.Checked = True
        Else
            rdbSave1.Checked = True
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Sets 3, a value the OK handler never produces, and closes without touching setup.ini.
        D_SaveType2 = 3
        Me.Close()
    End Sub
End Class
