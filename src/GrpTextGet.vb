''' <summary>
''' Copies blocks of lines from a chosen text file into a new Shift_JIS file. One button fills
''' TxtInFile with the input path, and the other reads that path when it runs. Each block starts at
''' a line containing the TxtStart text. It ends with the next later line containing the TxtStop
''' text. Both the start and stop lines are written to the output.
''' </summary>
Public Class GrpTextGet

    Private Sub BtnInFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnInFile.Click
        ' OpenFileDialogクラスのインスタンスを作成
        Dim ofd As New OpenFileDialog()

        Try
            'ダイアログのタイトルを指定する
            ofd.Title = "読込みファイル選択"
            '初期表示するフォルダを指定する
            ofd.InitialDirectory = "C:\"
            '[ファイル名]ボックスデフォルトファイル名(フルパス)
            ofd.FileName = ""
            ' Each filter is a description|pattern pair. FilterIndex is 1-based, so index 2 opens
            ' the dialog on all files.
            ofd.Filter = _
                "テキスト ファイル|*.txt;*.log|すべてのファイル|*.*"
            '[ファイルの種類]ボックスで2番目に選択されるフィルタを設定
            ofd.FilterIndex = 2
            '[戻る]ボタンを押したときに前回と同じフォルダを開くようにする
            ofd.RestoreDirectory = True
            '  [ヘルプ]ボタンを表示する
            ofd.ShowHelp = True
            '  [読み取り専用ファイルとして開く]チェックボックス表示
            ofd.ShowReadOnly = True
            '  デフォルトでの[読み取り専用ファイルとして開く]チェック状態(True=チェックオン）
            ofd.ReadOnlyChecked = True
            ' 指定したファイルが存在しないとき警告を表示するか？
            ofd.CheckFileExists = True
            ' 指定したパスが存在しないとき警告を表示するか？
            ofd.CheckPathExists = True
            ' ファイル名に無駄な空白や文字列があるか？(無効なパスやファイル名等）
            ofd.ValidateNames = True

            'ダイアログを表示する
            If ofd.ShowDialog() = DialogResult.OK Then
                '  OKボタンがクリックされたとき、選択されたファイル名を表示する
                Me.TxtInFile.Text = ofd.FileName
            End If

            'リソースを解放する
            ofd.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub BtnGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGet.Click
        Dim dlgSave As New SaveFileDialog  '保存ダイアログ生成
        ' Only the output is written in Shift_JIS; the input is read by OpenText with its default
        ' encoding.
        Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")  '文字コード変換
        Dim readFlg As Boolean = False  '読込判定Flag
        Dim inFile As System.IO.StreamReader = Nothing  '読込ファイル
        Dim outFile As String  '出力ファイル名

        Try
            '読込みファイル存在チェック
            If System.IO.File.Exists(Me.TxtInFile.Text) = False Then
                MessageBox.Show("ファイルは存在しません")
                Exit Sub
            End If

            '保存ダイアログ表示
            If dlgSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Lines are appended to this path, so an existing file would keep its old content
                ' with the new blocks added after it.
                outFile = dlgSave.FileName
            Else
                '保存ダイアログがOKされなかった場合終了
                Exit Sub
            End If

            '出力ファイルがすでにある場合は処理を中断する
            If IO.File.Exists(outFile) Then
                MessageBox.Show("すでにファイルが存在します。")
                Exit Sub
            End If

            '読込みファイルオープン
            inFile = System.IO.File.OpenText(Me.TxtInFile.Text)

            '読込みファイル終端まで繰り返し
            Do While inFile.EndOfStream = False
                '行読込み
                Dim inLine As String = inFile.ReadLine()

                '開始文字列が存在するか？
                If (InStr(inLine, Me.TxtStart.Text) <> 0) Then
                    ' A start line opens or continues a block. Its own stop text is not checked,
                    ' so a line with both strings keeps the block open until a later stop line.
                    System.IO.File.AppendAllText(outFile, inLine + vbCrLf, enc)
                    readFlg = True
                ElseIf (readFlg) Then
                    ' Each appended line opens and closes the file again. No output file is
                    ' created if no line matches.
                    System.IO.File.AppendAllText(outFile, inLine + vbCrLf, enc)
                    '終了文字列を含んでいるか？
                    If (InStr(inLine, Me.TxtStop.Text) <> 0) Then
                        ' The stop line was written above, so it stays in the block.
                        readFlg = False
                    End If
                End If
            Loop

            '読込みファイルクローズ
            inFile.Close()
            '保存ダイアログオブジェクト削除
            dlgSave.Dispose()
            ' This message also appears when no lines matched.
            MessageBox.Show("処理が完了しました。")
        Catch ex As Exception
            '例外が発生した時の処理
            If inFile IsNot Nothing Then
                ' Lines already appended stay in the output file.
                inFile.Close()
            End If
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
