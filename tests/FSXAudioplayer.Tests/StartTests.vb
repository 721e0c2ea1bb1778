Public Class StartTests
    <Fact>
    Public Sub Experiments()
        Dim form = StartNew()
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   Console.Error.WriteLine("FORM " & f.GetType().FullName & " " & f.Text)
                               Next
                           End Sub
        t.Start()
        Dim texts = AnswerMessages(Sub() Click(form.Button_check_new_version))
        Console.Error.WriteLine("MSG " & String.Join("|", texts))
        Directory.CreateDirectory("/tmp/x1"):File.WriteAllText("/tmp/x1/a.mp3","x")
        Dim t2 As New System.Windows.Forms.Timer With {.Interval = 300}
        AddHandler t2.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name <> "Form1" Then
                                     form.FolderBrowserDialog_snd.SelectedPath = "/tmp/x1"
                                     For Each c As Control In f.Controls.Cast(Of Control).ToList()
                                       Console.Error.WriteLine("CTRL " & c.GetType().Name & " " & c.Text)
                                       If TypeOf c Is Button AndAlso c.Text = "OK" Then DirectCast(c, Button).PerformClick()
                                     Next
                                   End If
                               Next
                           End Sub
        t2.Start()
        Click(form.AddFolder)
        t2.Stop()
        t.Stop()
        Console.Error.WriteLine("SEL " & form.ComboBox_snd.Text)
        Click(form.Button15)
        Pump(1000)
        form.Dispose()
    End Sub
End Class
