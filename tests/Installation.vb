Imports System.IO

' The program's windows and its shared settings (Module_Variables_Globales) allow one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Fenetre_Principale reads its language files from Application.StartupPath\langues, which in a
' test run is the test host's folder: the files that ship with the program are put there once.
' The test host's own command line reaches the program as a file to open, and its message boxes
' would wait for a click: FermerLesMessages answers each one with Reponse and keeps its caption.
Public Module Installation
    Public Messages As New List(Of String)
    Public Reponse As DialogResult = DialogResult.OK
    Private minuterie As Timer

    Public Sub InstallerLangues()
        Dim cible As String = Path.Combine(Application.StartupPath, "langues")
        Directory.CreateDirectory(cible)
        For Each fichier As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "langues"))
            File.Copy(fichier, Path.Combine(cible, Path.GetFileName(fichier)), True)
        Next
    End Sub

    Public Sub FermerLesMessages()
        If minuterie IsNot Nothing Then Return
        minuterie = New Timer With {.Interval = 100}
        AddHandler minuterie.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               Messages.Add(f.Text)
                                               f.DialogResult = Reponse
                                           End If
                                       Next
                                   End Sub
        minuterie.Start()
    End Sub
End Module
