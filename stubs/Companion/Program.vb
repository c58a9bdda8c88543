' Stands in for the companion programs the editor launches (the FTP site uploader, the site
' manager, the RSS editor, the video converter), which can't be had here. One small program, copied
' beside the editor under each companion's file name (see src/DalriTia.vbproj): it prints the name
' it was started as and its arguments, and appends that line to a log, then ends.
'   Log: the file named by the environment variable DALRITIA_COMPANION_LOG, else companion.log
'   beside the program.
Namespace Companion

    Public Module Program

        Public Function Main(ByVal args() As String) As Integer
            Dim exe As String = Path.GetFileName(Reflection.Assembly.GetEntryAssembly().Location)
            Dim line As String = exe & " " & String.Join(" ", args)
            Console.WriteLine(line)

            Dim log As String = Environment.GetEnvironmentVariable("DALRITIA_COMPANION_LOG")
            If String.IsNullOrEmpty(log) Then log = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "companion.log")
            File.AppendAllText(log, line & Environment.NewLine)
            Return 0
        End Function

    End Module

End Namespace
