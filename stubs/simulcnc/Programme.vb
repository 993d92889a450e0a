' Stand-in for the separate SIMUL CNC simulator program, not the real simulator.
' LANROVEL starts it with the program file as its only argument (Genere_prog.GoSimulCNC_Click,
' ImageToGCode.GoSimulCNC_Click), quoted there; the pieces of an unquoted path holding spaces
' would be joined back. It appends "<file> : <n> lignes" to the log named by
' SIMULCNC_LOG, or simulcnc.log in the temp folder, and prints the same line.
Imports System.IO

Module Programme
    Function Main(ByVal args As String()) As Integer
        Dim fichier As String = String.Join(" ", args)
        Dim journal As String = Environment.GetEnvironmentVariable("SIMULCNC_LOG")
        If String.IsNullOrEmpty(journal) Then journal = Path.Combine(Path.GetTempPath(), "simulcnc.log")
        Dim ligne As String
        If File.Exists(fichier) Then
            ligne = fichier & " : " & File.ReadAllLines(fichier).Length & " lignes"
        Else
            ligne = fichier & " : introuvable"
        End If
        Console.WriteLine(ligne)
        File.AppendAllText(journal, ligne & Environment.NewLine)
        Return If(File.Exists(fichier), 0, 1)
    End Function
End Module
