''' <summary>
''' Fetches update information and then the update file from a server through two chained
''' asynchronous POSTs. The first callback reads the text reply line by line, stores the md5 value
''' in the field, shows the other lines in Form1's label, and only then starts the second request.
''' The second callback decodes the Base64 body, compares its MD5 with the stored value, and only on
''' a match writes Capting.exe beside the running program, starts it and ends the updater. A request
''' error, or an MD5 mismatch in the second callback, shows a failure message and stops the chain.
''' </summary>
Public Class Http
    ' 更新情報で受け取ったmd5 (ダウンロードしたファイルの照合に使う)
    Private md5 As String = ""

    Sub UploadValuesAsync(address As Uri, method As String, data As System.Collections.Specialized.NameValueCollection, userToken As Object)
    End Sub

    Public Sub getUpdateInfo()
        Dim client As New System.Net.WebClient()
        Dim uri As New System.Uri("http://updates.example/capting/update.txt")

        Dim data As New System.Collections.Specialized.NameValueCollection()
        data.Add("email", "")

        ' UploadValuesCompleted イベントハンドラの追加
        AddHandler client.UploadValuesCompleted, New System.Net.UploadValuesCompletedEventHandler(AddressOf getUpdateInfoComp)

        ' POSTで非同期リクエスト開始
        client.UploadValuesAsync(uri, "POST", data)
        ' ↑で非同期処理を開始し、処理が終了すれば↑で登録したとおり getUpdateInfoComp()イベントが呼ばれる

        ' WebClientの解放 (getUpdateInfoの中ではuri、dataを使い終わっているのでここでWebClientを殺しても問題ないはず)
        client.Dispose()
    End Sub

    ''' <summary>
    ''' Runs when the info POST finishes; e.Result holds the raw reply bytes, read here as UTF-8
    ''' text.
    ''' </summary>
    Private Sub getUpdateInfoComp(ByVal sender As Object, ByVal e As System.Net.UploadValuesCompletedEventArgs)
        '↑で非同期処理を開始し、処理が終了すれば呼ばれる筈
        Dim versionCheck As Integer
        Dim info As String = ""
        Dim result As String
        Dim sr As IO.StringReader
        Dim readLine As String = ""
        If e.Error IsNot Nothing Then
            MsgBox("アップデートに失敗しました")
            Exit Sub
        End If
        result = System.Text.Encoding.UTF8.GetString(e.Result)

        sr = New IO.StringReader(result)
        'すべての行が読み込まれるまで繰り返す
        While sr.Peek() > -1
            readLine = sr.ReadLine()
            ' A tagged line has its first four characters dropped, so "ver:12" gives 12; the value
            ' comes out right only when the tag starts the line.
            If readLine.Contains("md5:") Then
                md5 = readLine.Remove(0, 4)
            ElseIf readLine.Contains("ver:") Then
                ' Integer.Parse throws if the text after the tag is not a whole number.
                versionCheck = Integer.Parse(readLine.Remove(0, 4))
            Else
                ' Every line without a tag is kept, joined with line feeds, as the text shown to
                ' the user.
                info += readLine + vbLf
            End If
        End While
        Form1.Label1.Text = info

        'テキストリーダを閉じる
        sr.Close()

        ' The file request starts only after parsing, so md5 is already set when getUpdateFileComp
        ' compares it.
        getUpdateFile()
    End Sub

    Public Sub getUpdateFile()
        Dim client As New System.Net.WebClient()
        Dim uri As New System.Uri("http://updates.example/capting/update/gf.php")

        Dim data As New System.Collections.Specialized.NameValueCollection()

        ' UploadValuesCompleted イベントハンドラの追加
        AddHandler client.UploadValuesCompleted, New System.Net.UploadValuesCompletedEventHandler(AddressOf getUpdateFileComp)

        ' POSTで非同期リクエスト開始
        client.UploadValuesAsync(uri, "POST", data)
        ' ↑で非同期処理を開始し、処理が終了すれば↑で登録したとおり getUpdateFileComp()イベントが呼ばれる

        ' WebClientの解放 (getUpdateFileの中ではuri、dataを使い終わっているのでここでWebClientを殺しても問題ないはず)
        client.Dispose()
    End Sub

    Private Sub getUpdateFileComp(ByVal sender As Object, ByVal e As System.Net.UploadValuesCompletedEventArgs)
        ' Exe置き場のカレントディレクトリを取得します
        Dim directoryName As String = AppDomain.CurrentDomain.BaseDirectory

        Dim rawData As Byte()    'バイナリーデータ
        Dim fs As IO.FileStream  'バイナリーデータ書き出し用
        Dim filePath As String  '書き出し用ファイルのパス
        If e.Error IsNot Nothing Then
            MsgBox("アップデートに失敗しました")
            Exit Sub
        End If
        'ただの文字列
        Dim rawString As String = System.Text.Encoding.UTF8.GetString(e.Result)
        ' Base64からバイナリーデータにする
        rawData = System.Convert.FromBase64String(rawString)
        ' 受け取ったmd5と一致しなければ書き込まず、起動もしない
        If BitConverter.ToString(System.Security.Cryptography.MD5.Create().ComputeHash(rawData)).Replace("-", "").ToLower() <> md5.ToLower() Then
            MsgBox("アップデートに失敗しました")
            Exit Sub
        End If
        ' 書き込み用ファイルパス指定
        filePath = directoryName + "Capting.exe"
        ' FileModeをCreateにしてファイルストリームオブジェクト生成
        fs = New IO.FileStream(filePath, IO.FileMode.Create, IO.FileAccess.Write)
        ' 書き込み
        fs.Write(rawData, 0, rawData.Length)
        ' ファイルストリーム解放
        fs.Close()

        MsgBox("アップデートが完了しました")
        ' The new program is started before End stops this process immediately.
        Process.Start(filePath)
        End
    End Sub

End Class
