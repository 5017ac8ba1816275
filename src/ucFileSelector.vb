Public Class ucFileSelector

    ''' <summary>
    ''' choix du type de repertoire selon
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum RepertoirInitial
        AppDir
        DetailDir
        CaisseDir
        ImportProduitDir
        MyDocs
    End Enum

    ''' <summary>
    ''' Type de recherche à effectuer
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum TypeRecherche
        Ouvrir
        Sauver
        Repertoire
    End Enum

    ''' <summary>
    ''' Type de filtres possibles
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum FilterType
        Custom
        CSV
        TXT
        XML
        CSV_TXT
    End Enum

    ''' <summary>
    ''' Mnémonique qui suit dans le nom du composant
    ''' </summary>
    ''' <remarks></remarks>
    Private _controlName As String = Me.Name

    ''' <summary>
    ''' Texte de description
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Syvoza"), _
    System.ComponentModel.Description("Descriptif court")> _
    Public Property ShortDesc As String
        Get
            ' This name is only inserted into error messages to tell the user which field is
            ' wrong.
            Return _controlName
        End Get
        Set(ByVal value As String)
            _controlName = value
        End Set
    End Property

    ''' <summary>
    ''' Affiche au dessus de la frame
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Syvoza"), _
    System.ComponentModel.Description("Descriptif long du fichier")> _
    Public Property LongDesc As String
        Get
            Return lblDesc.Text
        End Get
        Set(ByVal value As String)
            lblDesc.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Défini le type de recherche: Ouverture ou sauvegarde
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Syvoza"), _
    System.ComponentModel.Description("Type d'opération lors de la recherche")> _
    Public Property FileSelectionType As TypeRecherche

    ''' <summary>
    ''' répertoire initial pour la recherche
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Syvoza"), _
    System.ComponentModel.Description("Répertoire initial de recherche ou de sauvegarde")> _
    Public Property InitialDir As RepertoirInitial

    ''' <summary>
    ''' Filtre de type de fichiers à proposer
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Syvoza"), _
    System.ComponentModel.Description("Filtre de recherche à utiliser")> _
    Public Property Filter As FilterType = FilterType.CSV

    ''' <summary>
    ''' Pour filtre personnalisé
    ''' </summary>
    ''' <remarks></remarks>
    Private _customFilter As String
    <System.ComponentModel.Browsable(True), _
    System.ComponentModel.Category("Syvoza"), _
    System.ComponentModel.Description("Filtre de recherche de fichier personnalisé")> _
    Public Property CustomFilter As String
        Get
            Return _customFilter
        End Get
        Set(ByVal value As String)
            _customFilter = value
        End Set
    End Property


    ''' <summary>
    ''' Indique que le contrôle est  optionnel
    ''' </summary>
    ''' <remarks></remarks>
    Private _isOptional As Boolean = False
    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("Syvoza"), _
     System.ComponentModel.Description("Indique une saisie optionelle")> _
     Public Property IsOptional As Boolean
        Get
            Return _isOptional
        End Get
        Set(ByVal value As Boolean)
            _isOptional = value
        End Set
    End Property

    ''' <summary>
    ''' Accesseur qui sera utilisée par la dll...
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public Property FileName As String
        Get
            Return tbFileName.Text
        End Get
        Set(ByVal value As String)
            tbFileName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Vérifie si le fichier est valide pour l'emploi, à appeler avant le CR
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function Check() As Boolean
        Return Check(False)
    End Function

    ''' <summary>
    ''' Vérifie si le fichier est valide pour l'emploi, à appeler avant le CR
    ''' </summary>
    ''' <param name="askForOverride">Pose la question du effacer/reprendre si l'option est à true</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function Check(askForOverride As Boolean) As Boolean
        ' An empty name is refused only when the field is not optional.
        If Not Me.IsOptional Then
            'le nom ne doit pas être vide
            If Me.FileName.Length = 0 Then
                MessageBox.Show("Vous devez entrer un nom pour le champ " & ShortDesc, "Erreur de saisie")
                Return (False)
            End If
        End If

        ' For Ouvrir, an optional field left empty passes, as for Repertoire. A non-empty name must
        ' be an existing file.
        If Me.FileSelectionType = TypeRecherche.Ouvrir AndAlso (Not IsOptional OrElse Me.FileName.Length <> 0) Then
            'le fichier doit exister
            If My.Computer.FileSystem.FileExists(Me.FileName) = False Then
                MessageBox.Show("Vous devez entrer un nom de fichier existant pour le champ " & ShortDesc, "Erreur de saisie")
                Return (False)
            End If
        End If

        If Me.FileSelectionType = TypeRecherche.Repertoire Then
            'le répertoire doit exister
            If My.Computer.FileSystem.DirectoryExists(Me.FileName) = False Then
                ' For Repertoire, an optional field left empty passes. A non-empty name must be an
                ' existing folder.
                If Not IsOptional OrElse Me.FileName.Length <> 0 Then
                    MessageBox.Show("Vous devez entrer un nom de répertoire existant pour le champ " & ShortDesc, "Erreur de saisie")
                    Return (False)
                End If
            End If
        End If

        ' For Sauver, the checks below only run when askForOverride is True. Otherwise any name
        ' that passed the empty check is accepted.
        If Me.FileSelectionType = TypeRecherche.Sauver AndAlso askForOverride Then
            If My.Computer.FileSystem.FileExists(Me.FileName) = True Then
                'override
                If MessageBox.Show("Le fichier de destination pour le champ " & ShortDesc & " existe déjà. Voulez-vous le remplacer ?", "Ecrasement de fichier", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Return False
                End If

                'on regarde si on peut écrire le fichier - essai
                Try
                    ' This test write creates or overwrites the target with placeholder text and
                    ' then deletes it. After a successful check, the target no longer exists.
                    My.Computer.FileSystem.WriteAllText(Me.FileName, "prep", False)
                    My.Computer.FileSystem.DeleteFile(Me.FileName)
                Catch ex As Exception
                    ' Any exception from the write or the delete counts as "cannot be created".
                    MessageBox.Show("Le fichier de destination pour le champ " & ShortDesc & " ne peut pas être créé. Vérifier le chemin.", "Création de fichier")
                    Return False
                End Try
            End If
        End If
        Return True
    End Function

    'quand on appuie sur le bouton de recherche
    Private Sub FindFile()
        Select Case Me.FileSelectionType
            Case TypeRecherche.Ouvrir, TypeRecherche.Sauver
                ' One OpenFileDialog serves both modes. Existence is enforced only for Ouvrir, so
                ' Sauver can name a new file.
                Using dg As New OpenFileDialog
                    dg.CheckFileExists = (Me.FileSelectionType = TypeRecherche.Ouvrir)
                    ' When the current name points to an existing file, the dialog starts in that
                    ' file's folder with the file preselected. Otherwise it starts in the
                    ' configured preset folder.
                    If Me.FileName.Length = 0 OrElse Not My.Computer.FileSystem.FileExists(Me.FileName) Then
                        'le fichier n'existe pas
                        dg.InitialDirectory = GetInitialDir()
                    Else
                        'le fichier existe déjà, il faut en prendre le répertoire de base
                        If My.Computer.FileSystem.DirectoryExists(System.IO.Path.GetDirectoryName(Me.FileName)) = True Then
                            dg.InitialDirectory = System.IO.Path.GetDirectoryName(Me.FileName)
                        Else
                            dg.InitialDirectory = GetInitialDir()
                        End If
                        dg.FileName = Me.FileName
                    End If
                    dg.Title = Me.LongDesc
                    dg.Filter = GetFilter()
                    'on lance
                    If dg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.FileName = dg.FileName
                    End If
                End Using

            Case TypeRecherche.Repertoire
                Using dg As New FolderBrowserDialog
                    ' The user may only pick folders that already exist, which matches the
                    ' DirectoryExists test in Check.
                    dg.ShowNewFolderButton = False
                    dg.RootFolder = Environment.SpecialFolder.MyComputer
                    ' An existing current folder is reopened. An empty or missing one falls back
                    ' to the preset folder.
                    If Me.FileName.Length = 0 OrElse My.Computer.FileSystem.DirectoryExists(Me.FileName) = False Then
                        'le répertoire n'est pas défini
                        dg.SelectedPath = GetInitialDir()
                    Else
                        'le répertoire existe
                        dg.SelectedPath = Me.FileName
                    End If
                    dg.Description = Me.LongDesc
                    If dg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.FileName = dg.SelectedPath
                    End If
                End Using
        End Select
    End Sub

    ''' <summary>
    ''' Retourne le répertoire initial selon la configuration choisie dans la propriété elle-même
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetInitialDir() As String
        ' The subfolder is appended straight to this string with no separator added between them.
        Dim dir As String = cTools.GetProgramFilesDir()
        Select Case Me.InitialDir
            Case RepertoirInitial.AppDir
                ' AppDir and MyDocs are returned without an existence check.
                Return Application.StartupPath
            Case RepertoirInitial.DetailDir
                dir = dir & "Syvoza\Detail"
            Case RepertoirInitial.CaisseDir
                dir = dir & "Syvoza\Caisse"
            Case RepertoirInitial.ImportProduitDir
                dir = dir & "Syvoza\Import Produit"
            Case RepertoirInitial.MyDocs
                Return My.Computer.FileSystem.SpecialDirectories.MyDocuments
            Case Else
                ' This is reached only for a value outside the enum, such as an integer cast to
                ' RepertoirInitial.
                Throw New Exception("Type de répertoire initial inconnu! ")
        End Select

        'on a le répertoire
        If My.Computer.FileSystem.DirectoryExists(dir) = True Then
            Return dir
        End If
        ' When the preset subfolder does not exist, the dialog opens in Program Files instead.
        Return My.Computer.FileSystem.SpecialDirectories.ProgramFiles
    End Function

    ''' <summary>
    ''' Retourne le filtre selon la configuration de la propriété 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFilter() As String
        Select Case Me.Filter
            Case FilterType.Custom
                ' This is returned as is. It must use the dialog's "label|pattern" pairs, or
                ' setting the dialog Filter throws an ArgumentException.
                Return Me.CustomFilter
            Case FilterType.CSV
                ' Each preset also offers "all files" as a second choice.
                Return "Fichier csv (*.csv)|*.csv|Tous les fichiers|*.*"
            Case FilterType.TXT
                Return "Fichier texte (*.txt)|*.txt|Tous les fichiers|*.*"
            Case FilterType.CSV_TXT
                Return "Fichier d'import (*.txt;*.csv)|*.txt;*.csv|Tous les fichiers|*.*"
            Case FilterType.XML
                Return "Fichier XML (*.xml)|*.xml|Tous les fichiers|*.*"
            Case Else
                Throw New Exception("Filtre inconnu !")
        End Select
    End Function

    ''' <summary>
    ''' Button click handler that opens the dialog matching FileSelectionType.
    ''' </summary>
    Private Sub btFindFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFindFile.Click
        FindFile()
    End Sub


End Class
