' フォームは1つのスレッドで順に動かす
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テストの共通部分：メッセージを閉じるタイマー、作業フォルダー
''' </summary>
Module TestUtil
    ' 出たメッセージの本文
    Public Messages As New List(Of String)

    ' 開いたメッセージボックスを閉じ続けるタイマー（閉じるとキャンセルの答え）
    Public Function CloseMessages() As Timer
        Messages.Clear()
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' ToList copies the open forms first, because Close changes
                               ' Application.OpenForms while the loop runs.
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       ' The text is read from the private field msgbox_text by
                                       ' reflection, so it is recorded before the box is closed.
                                       Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                       f.Close()
                                   End If
                               Next
                           End Sub
        ' The timer keeps ticking every 50 ms until the caller stops it.
        t.Start()
        Return t
    End Function

    ' 空の作業フォルダーを作り、Curdr をそこにする
    Public Function NewDir() As String
        ' The "N" format gives 32 hex digits without hyphens, so each call makes a new folder
        ' name.
        Dim d As String = Path.Combine(Path.GetTempPath(), "teimen-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        ' Curdr is shared state, which is why tests run one at a time.
        Curdr = d
        Return d
    End Function
End Module
