' 依程式本身的方式開啟表單: settings.ini 放在程式旁邊, 顯示後處理 Load 與 Shown
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers
    Public ReadOnly Ini As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.ini")

    ' lines 為 settings.ini 的內容; 沒有 lines 時不放 settings.ini
    Public Function ShowForm(ParamArray lines() As String) As Global.CytaDex.CytaDex
        File.Delete(Ini)
        If lines.Length > 0 Then File.WriteAllLines(Ini, lines)
        Dim form As New Global.CytaDex.CytaDex()
        form.Show()
        Application.DoEvents()
        Return form
    End Function
End Module
