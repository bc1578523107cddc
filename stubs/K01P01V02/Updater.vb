' Stand-in for the suite's updater (420107K01P01V02.EXE), which can't be had here. It updates
' nothing: it records the arguments it was started with in Updater.log beside itself.
Module Updater

    Sub Main(ByVal args As String())
        Dim folder As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        IO.File.AppendAllText(IO.Path.Combine(folder, "Updater.log"), Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & String.Join(" ", args) & Environment.NewLine)
    End Sub

End Module
