Imports System
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Reflection

Imports HybridTools.Forms

Public Class Fenetre_Splash

    ''' <summary>
    ''' Chemin du Fichier de déclaration des registre
    ''' </summary>
    Public Function GetSharedFilePath() As String
        Dim dir As String = ""
        Dim dossier As String
        dossier = GetSharedFolder()

        ' Every Version except 2 puts LLX200 one folder level deeper under the base folder.
        ' Version 2 puts LLX200 directly under it.
        If (Module_Variables_Globales.Version <> 2) Then
            If (dossier = "") Then
                dir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NORNEREN Instruments\LLX200"
            Else
                dir = dossier & "\NORNEREN Instruments\LLX200"
            End If
        Else
            If (dossier = "") Then
                dir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\LLX200"
            Else
                dir = dossier & "\LLX200"
            End If
        End If

        GetSharedFilePath = dir
    End Function

    ''' <summary>
    ''' Appel des information du registre pour récupérer la bonne valeur du dossier contenant les "vrais" données pour l'utilisateur possédant une pc sous connexion à distance (CITRIX remote,etc.....). 
    ''' </summary>
    Private Function GetSharedFolder() As String
        Dim result As String = ""

        Try
            'Appel de l'éditeur de registre pour les dossier communs
            ' If the key is missing, regkey is Nothing and the next line throws. The Catch turns
            ' that into the CommonApplicationData fallback.
            Using regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders")
                result = regkey.GetValue("Common Documents")
            End Using
            ' A missing value comes back as Nothing, which VB compares equal to "", so it takes
            ' the same fallback.
            If result = "" Then
                result = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
            End If
        Catch e As Exception
            result = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Chargement de l'image gif correspondant à la version du logiciel. 
    ''' </summary>
    Private Sub Splash_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dir As String
            dir = GetSharedFilePath()
            ' This must be set before data.ini is read, because the INI path below is built from
            ' this global.
            Module_Variables_Globales.dir = dir
            If Module_Variables_Globales.Version = 0 Then
                ' Version 0 shows the French image when the language entry is "Français" or
                ' absent. Any other value gets the English one.
                If (INI.GetIni("data", "langue", Module_Variables_Globales.dir + "\data.ini") = "Français") Or (INI.GetIni("data", "langue", Module_Variables_Globales.dir + "\data.ini") = "") Then
                    ' Resource names carry the FENVITEC prefix. A name that matches no resource
                    ' yields Nothing, Bitmap then throws, and the Catch shows the error.
                    PictureBox1.Image = New Bitmap(Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.chargement.gif"))
                Else
                    PictureBox1.Image = New Bitmap(Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.loading.gif"))
                End If

            Else
                If Module_Variables_Globales.Version = 1 Then
                    PictureBox1.Image = New Bitmap(Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.chargementLLX.gif"))
                Else
                    PictureBox1.Image = New Bitmap(Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.chargementLLX_neutre.gif"))
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' There is no base call, so Paint handlers on this form never run. The docked PictureBox still
    ''' draws itself.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub Splash_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        Me.Close()
    End Sub


    Private Sub GlassButton1_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click

    End Sub
End Class
