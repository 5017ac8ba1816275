Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms

''' <summary>
''' Descripteur de propriété de type Dictionnaire
''' </summary>
''' <remarks></remarks>
Public Class cItemDescDict
    Inherits cItemDesc

    ''' <summary>
    ''' Indique que la clef est un entier auquel cas, il est vérifié
    ''' </summary>
    ''' <remarks>Lu pendant le chargement, donc passé au constructeur.</remarks>
    Public keyIsInteger As Boolean = False

    ''' <summary>
    ''' Ensemble des valeurs autorisées
    ''' </summary>
    ''' <remarks></remarks>
    Private elems As New Dictionary(Of String, String)

    ''' <summary>
    ''' Constructeur à partir du nom de fichier des valeurs autorisées
    ''' </summary>
    ''' <param name="fileName">Contenu du fichier:
    ''' clef; valeur
    ''' </param>
    ''' <remarks></remarks>
    Public Sub New(ByVal fileName As String)
        ' Width 0 means the field size is unknown.
        Me.New(0, fileName)
    End Sub

    ''' <summary>
    ''' Constructeur d'un descripteur d'énumération
    ''' </summary>
    ''' <param name="width">Taille du champ, 0 si inconnue</param>
    ''' <param name="fileName">Contenu du fichier:
    ''' clef; valeur
    ''' </param>
    ''' <param name="keyIsInteger">Les clefs doivent être des entiers</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal width As Integer, ByVal fileName As String, Optional ByVal keyIsInteger As Boolean = False)
        ' The base is built first, then the file is loaded inside the constructor. Any file or
        ' format error therefore surfaces as an exception from New.
        MyBase.New(width, ItemTypes.tdict)
        Me.keyIsInteger = keyIsInteger
        Me.Load(fileName)
    End Sub

    ''' <summary>
    ''' Contrôle de type Enumeration
    ''' </summary>
    ''' <param name="input">Clef</param>
    ''' <remarks></remarks>
    Public Overrides Sub ProcessValue(ByVal input As String)
        ' The lookup uses the input exactly as given. Keys from the file were trimmed by the
        ' parser, but the input is not trimmed here.
        If elems.ContainsKey(input) Then
            value = elems.Item(input)
        Else
            ' Value is reset before throwing, so a failed lookup never leaves the previous
            ' match in place.
            value = Nothing
            Throw New Exception("Cette valeur n'a pas de correspondance: " & input)
        End If
    End Sub

    ''' <summary>
    ''' chargement du fichier
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Load(ByVal fileName As String) As Boolean
        Dim lineIdx As Integer

        ' Checked up front so a missing file gives one clear message instead of a parser
        ' exception.
        If Not My.Computer.FileSystem.FileExists(fileName) Then
            Throw New Exception("Le fichier " & fileName & " n'existe pas.")
        End If

        Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(fileName)

            'lecture en mode CSV, séparation par ;
            MyReader.Delimiters = New String() {";"}
            MyReader.TextFieldType = Microsoft.VisualBasic.FileIO.FieldType.Delimited
            ' Each field loses surrounding blanks. For example, " 12 ; Paris " gives the key
            ' "12" and the value "Paris".
            MyReader.TrimWhiteSpace = True

            Dim currentRow As String()            'Dans une ligne: les différents champs
            Dim key As String                     'Clef de la ligne

            'grand champ de collecte des erreurs à la fin seulement
            Using dmg As New frmExtendedMessage


                ' Tant qu'on n'a pas atteint la fin du fichier
                While Not MyReader.EndOfData
                    Try
                        ' This is a 1-based counter. It is incremented before ReadFields so
                        ' that malformed lines are counted and reported too.
                        lineIdx += 1

                        ' Lecture ligne avec des champs et séparation ;
                        currentRow = MyReader.ReadFields()

                    Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                        ' Errors are only collected here and shown together after the whole
                        ' file is read, so one pass lists every faulty line.
                        dmg.AddLineFormat(frmExtendedMessage.MessageLevel.Fatal, _
                            "Fichier {2}: Erreur de format, ligne {0}: {1}", _
                            lineIdx, ex.Message, fileName)
                        'on continue la lecture
                        Continue While
                    End Try

                    'on attend deux champs
                    If currentRow.Length <> 2 Then
                        ' Exactly two fields are required. "a;b;c" gives 3, and a trailing
                        ' separator as in "a;b;" also gives 3 because the last field is empty.
                        dmg.AddLineFormat(frmExtendedMessage.MessageLevel.Fatal, _
                            "Fichier {2}: La ligne {0} contient {1} éléments au lieu de 2 attendus", _
                            lineIdx, currentRow.Length, fileName)
                        Continue While
                    End If

                    ' Si un champ est vide, la ligne est ignorée
                    If (currentRow(0).Trim.Length = 0) OrElse (currentRow(1).Trim.Length = 0) Then
                        ' The fields are tested after Trim, so a field made only of blanks
                        ' counts as empty.
                        dmg.AddLineFormat(frmExtendedMessage.MessageLevel.Fatal, _
                            "Fichier {1}: La ligne {0} contient un élément vide", _
                            lineIdx, fileName)
                        Continue While
                    End If

                    key = currentRow(0)

                    'la valeur de la clef est un entier
                    If keyIsInteger Then
                        Dim test As Integer
                        If Integer.TryParse(key, test) = False Then
                            dmg.AddLineFormat(frmExtendedMessage.MessageLevel.Fatal, _
                                "Fichier {1}: La ligne {0} contient un code invalide", _
                                lineIdx, fileName)
                            'La ligne est ignorée
                            Continue While
                        End If
                    End If

                    'la valeur de clef est-elle déjà utilisée. Si oui, message si la valeur diffère
                    If elems.ContainsKey(key) Then
                        ' When a key appears twice, the first value is kept. A repeat with the
                        ' same value is silent. A repeat with a different value only gives a
                        ' warning, not a fatal error.
                        If elems.Item(key) <> currentRow(1) Then
                            dmg.AddLineFormat(frmExtendedMessage.MessageLevel.Attention, _
                                "Fichier {1}, ligne {0} ignorée: le code {2} correspond déjà à une autre valeur: {3}", _
                                lineIdx, fileName, key, elems.Item(key))
                        End If
                    Else
                        elems.Add(key, currentRow(1))
                    End If

                End While

                If dmg.HasMessage = True Then
                    ' Any fatal message means the file is rejected. The dialog is shown, then
                    ' the exception always aborts the load.
                    If dmg.HasFatal = True Then
                        'on ne continue pas
                        dmg.ShowDialog("Erreurs de lecture", "Voici les erreur trouvées dans le fichier " & fileName & ".")
                        Throw New Exception("On ne devrait pas voir ce message !")
                    Else
                        'On laisse la possibilité d'annuler
                        dmg.AllowCancel = True
                        ' With warnings only, OK keeps the table as loaded and Cancel aborts
                        ' with an exception.
                        If dmg.ShowDialog("Erreurs de lecture", "Voici les erreur trouvées dans le fichier " & fileName & ". Vous pouvez continuer l'opération en appuyant sur OK") = DialogResult.Cancel Then
                            Throw New Exception("On ne devrait pas voir ce message !")
                        End If
                    End If
                End If

            End Using
        End Using
        ' This always returns True. Failure is reported only by exceptions.
        Return True
    End Function
End Class
