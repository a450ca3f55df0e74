Imports System
Imports System.IO



Imports System.Security
Imports System.Security.Cryptography
Imports System.Math

''' <summary>
''' Fills the TreeView with a folder tree and the project files in it, recursing into every
''' subfolder.
''' </summary>
Public Class ListerRepertoire

    Public Sub New(ByVal TV As TreeView)
        Me.TheTreeview = TV
    End Sub
    Private TheTreeview As TreeView   'Type du Treeview que l'on veut remplir

    Private Delegate Function TN_Delegate(ByVal a As TreeNode) As Integer ' déclaration du délégué

    Public Sub ListerMesRepertoire(ByVal Rep As String, ByVal Parent As TreeNode)

        Try
            Dim ListeRep() As String, IndexRep As String
            Dim RepName As String
            Dim nd As TreeNode

            ' An unreadable folder throws here and is skipped without a message. The caller's loop
            ' carries on with the remaining entries.
            ListeRep = System.IO.Directory.GetFileSystemEntries(Rep) 'retourne un tableau de tout les documents et repertoires du repertoire donné

            For Each IndexRep In ListeRep 'Pour chaque document et repertoire
                ' Keeps the part after Rep and drops every separator. For example, Rep "C:\P" and
                ' entry "C:\P\a.ldu" give "a.ldu".
                RepName = Mid(IndexRep, Len(Rep) + 1) 'recuperer uniquement le nom du document/repertoire sans le chemin
                RepName = Replace(Replace(RepName, "\", ""), "/", "") ' enlever les / inutiles

                If File.Exists(IndexRep) Then 'Si c'est un fichier
                    ' Only the last three characters are tested, case-sensitively, so "A.LDU" is
                    ' left out.
                    If Right(IndexRep, 3) = "ldu" Or Right(IndexRep, 3) = "ldt" Or Right(IndexRep, 3) = "ldc" Or Right(IndexRep, 3) = "ldp" Then ' Ajouter uniquement les fichiers correspondant à des projets LLX200
                        AddNode(RepName, True, Parent) 'Ajouter un fichier au treeview
                    End If
                Else 'Si c'est un repertoire
                    ' Folders are added even when they hold no project files.
                    nd = AddNode(RepName, False, Parent) 'ajouter un repertoire au treeview et recuperer son node pour la recursion
                    ListerMesRepertoire(IndexRep, nd) 'reitérer la fonction pour le repertoire trouvé
                End If
            Next

        Catch ex As System.UnauthorizedAccessException 'renvoie une erreur pour un repertoire sur lequel l'utilisteur n'a pas le droit d'accès en lecture; pour passer outre éviter le Msgbox
            'Impossible d'acceder
        Catch ex As Exception
            MsgBox("Erreur : " + ex.Message, MsgBoxStyle.Critical) 'renvoie toute autre erreur
        End Try
    End Sub
    'Fonction d'ajout de node dans le treeview
    Private Function AddNode(ByVal StrNom As String, ByVal BlFile As Boolean, ByVal Parent As TreeNode) As TreeNode
        Dim ndx As TreeNode
        Try
            Dim nd As TreeNode
            If Not Parent Is Nothing Then 'Si le document est dans un repertoire
                nd = New TreeNode
                nd.Text = StrNom
                ' Invoke runs the Add on the TreeView's own thread. TN_Delegate matches
                ' TreeNodeCollection.Add(TreeNode), which returns the new index.
                TheTreeview.Invoke(New TN_Delegate(AddressOf Parent.Nodes.Add), nd) 'Deléguer car "Travaille" comme un thread
                nd.ImageKey = If(BlFile, "vide", "dossier") ' ajouter l'image du treeview correspondante
                ndx = nd
            Else 'si à la racine
                Dim nd2 As TreeNode
                nd2 = New TreeNode
                nd2.Text = StrNom
                TheTreeview.Invoke(New TN_Delegate(AddressOf TheTreeview.Nodes.Add), nd2) 'Deléguer car "Travaille" comme un thread
                nd2.ImageKey = If(BlFile, "vide", "dossier") ' ajouter l'image du treeview correspondante
                ndx = nd2
            End If
            Application.DoEvents()
            Return ndx 'renvoyer le node 'ndx'
        Catch ex As Exception 'si erreur, renvoyer rien
            Return Nothing
        End Try
    End Function

End Class
