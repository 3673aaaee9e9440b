Namespace My
    '-----------------------------------------------------------------------------
    '  [Name]        MyApplication
    '  [Contents]    起動フォームの指定 (Form1)
    '-----------------------------------------------------------------------------
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PrideRio.Form1
        End Sub
    End Class
End Namespace
