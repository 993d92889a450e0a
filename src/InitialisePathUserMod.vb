' Sets up a per-machine data tree under the all-users profile folder, seeds it from folders beside
' the executable, and offers small text read and write helpers. InitialisePathUser has
' CreatePathUser build the tree, then records its root in UserFolder. CreatePathUser hands each
' shipped folder to CopieRepertoire, which walks it recursively and passes each file to
' CopieFileExecute, whose press flag decides whether a size-changed copy is replaced.
Imports System.IO
Imports System.Reflection
Imports System.Text

''' <summary>
''' on créer dans les document and setting 1 dossier : All applicationdata\Garretro Softs\GARRETRO RALVENOR FAO
''' lorsque le programme démarre pour la premiere fois
''' on creer 1 dossier preserve ou l'on greffe les fichiers originaux
''' </summary>
Module InitialisePathUserMod
    ''' <summary>
    ''' Data tree root once InitialisePathUser finds it; an empty string if that lookup throws, and
    ''' left unchanged when the folder is absent.
    ''' </summary>
    Public UserFolder As String
    ''' <summary>
    ''' Holds exception text from WriteTexte; a first failure replaces earlier content, a failed
    ''' fallback appends.
    ''' </summary>
    Public Messages As String

    Public Sub InitialisePathUser()
        ' Runs outside the Try, so an exception while creating folders reaches the caller before
        ' UserFolder is set.
        Call CreatePathUser()
        Dim bInitPath As Boolean = False
        Try
            Dim sMaterialsProfiles As String
            sMaterialsProfiles = Environment.GetEnvironmentVariable("ALLUSERSPROFILE")
            sMaterialsProfiles = sMaterialsProfiles & "\Garretro Softs\GARRETRO RALVENOR FAO"
            If Directory.Exists(sMaterialsProfiles) Then
                UserFolder = sMaterialsProfiles
                bInitPath = True
            End If
        Catch ex As Exception
            UserFolder = ""
        End Try


        If bInitPath Then
            Exit Sub
        End If
    End Sub

    Public Sub CreatePathUser()
        Dim sMaterialsProfiles As String
        Dim sUseBibliotheque As String
        Dim sUserPrintData As String
        Dim sUserBiblioData As String
        Dim sTemp As String

        Dim sAllUserApplicationData, sFolderSetting, sFolderPreserve, sFolderApp, sFolderData As String

        'creer le dossier setting alluser et app data

        sAllUserApplicationData = Environment.GetEnvironmentVariable("ALLUSERSPROFILE")
        ' When ALLUSERSPROFILE is unset the variable is Nothing and ToString throws, so nothing
        ' below is created.
        sMaterialsProfiles = sAllUserApplicationData.ToString
        If Directory.Exists(sMaterialsProfiles) Then
            sMaterialsProfiles = sMaterialsProfiles & "\Garretro Softs"
            If Not Directory.Exists(sMaterialsProfiles) Then
                Directory.CreateDirectory(sMaterialsProfiles)
            End If
            If Directory.Exists(sMaterialsProfiles) Then
                sMaterialsProfiles = sMaterialsProfiles & "\GARRETRO RALVENOR FAO"
                If Not Directory.Exists(sMaterialsProfiles) Then
                    Directory.CreateDirectory(sMaterialsProfiles)
                End If
            End If
        End If

        'creer le dossier setting alluser et preserve
        sFolderSetting = sAllUserApplicationData.ToString + "\Garretro Softs\GARRETRO RALVENOR FAO"
        ' CreateDirectory also makes missing parents, so the whole chain is built even if the
        ' check above was skipped.
        sFolderPreserve = sFolderSetting + "\Preserve"
        If Not Directory.Exists(sFolderPreserve) Then
            Directory.CreateDirectory(sFolderPreserve)
        End If
        ' False keeps existing files, in subfolders too.
        CopieRepertoire(Application.StartupPath + "\Preserve", sFolderPreserve, False)

        sFolderApp = sFolderSetting + "\config cnc"
        If Not Directory.Exists(sFolderApp) Then
            Directory.CreateDirectory(sFolderApp)
        End If
        CopieRepertoire(Application.StartupPath + "\config cnc", sFolderApp, False)

        sFolderData = sFolderSetting + "\data"
        If Not Directory.Exists(sFolderData) Then
            Directory.CreateDirectory(sFolderData)
        End If
        ' True here: files whose size differs from the shipped copy are replaced, so data and
        ' bibliotheque follow the installed versions, while same-size edits survive.
        CopieRepertoire(Application.StartupPath + "\data", sFolderData, True)

        sUseBibliotheque = sFolderSetting + "\bibliotheque"
        If Not Directory.Exists(sUseBibliotheque) Then
            Directory.CreateDirectory(sUseBibliotheque)
        End If
        CopieRepertoire(Application.StartupPath + "\bibliotheque", sUseBibliotheque, True)


        'Folder PrintData
        sUserPrintData = sFolderSetting + "\print_data"
        If Not Directory.Exists(sUserPrintData) Then
            Directory.CreateDirectory(sUserPrintData)
        End If

        'crer le dossier biblio_data
        sUserBiblioData = sFolderSetting + "\biblio_data"
        If Not Directory.Exists(sUserBiblioData) Then
            Directory.CreateDirectory(sUserBiblioData)
        End If

        'crer le dossier temp
        sTemp = sFolderSetting + "\Temp"
        If Not Directory.Exists(sTemp) Then
            Directory.CreateDirectory(sTemp)
        End If
        ' print_data and default.lto use False, so existing copies are never overwritten, only
        ' missing ones filled in.
        CopieRepertoire(Application.StartupPath + "\print_data", sUserPrintData, False)

        'copier le ficher defaut.lto
        CopieFileExecute(Application.StartupPath + "\default.lto", sFolderSetting + "\default.lto", False)
    End Sub

    Public Function WriteTexte(ByVal sFile As String, ByVal texte As String) As Boolean
        Try
            My.Computer.FileSystem.WriteAllText(sFile, texte, False)
        Catch ex As Exception
            Messages = ex.Message + vbCrLf
            Try
                FileOpen(1, sFile, OpenMode.Output)
                Try
                    PrintLine(1, texte)
                Finally
                    FileClose(1)
                End Try
            Catch ee As Exception
                Messages = Messages + ee.Message + vbCrLf
            End Try
        End Try
    End Function


    ''' <summary>
    ''' Any exception, such as a missing source folder, ends the walk silently and leaves later
    ''' entries uncopied.
    ''' </summary>
    Private Sub CopieRepertoire(ByVal FolderBase As String, ByVal FolderDest As String, Optional ByVal press As Boolean = False)
        Dim Folder As String = FolderBase
        Dim sEntry As String
        Dim Entries() As String
        Dim dfile As String
        Try
            Entries = Directory.GetFileSystemEntries(Folder)
            For Each sEntry In Entries

                ' GetFileSystemEntries returns full paths, so cutting the source prefix and the
                ' backslash leaves the bare name: with Folder C:\app\data, entry C:\app\data\a.txt
                ' becomes \a.txt, then a.txt.
                dfile = Mid(sEntry, Len(Folder) + 1)
                dfile = Replace(dfile, "\", "")
                ' Any name containing ".exe" is not copied as a file, and is not created as a
                ' folder either.
                If File.Exists(sEntry) And Not (dfile.IndexOf(".exe") <> -1) Then
                    Dim file As String = dfile
                    CopieFileExecute(sEntry, FolderDest + "\" + dfile, press)
                ElseIf Directory.Exists(sEntry) Then
                    If Not Directory.Exists(FolderDest + "\" + dfile) Then
                        Directory.CreateDirectory(FolderDest + "\" + dfile)
                    End If
                    ' Subfolders keep the caller's choice of replacing changed files.
                    CopieRepertoire(sEntry, FolderDest + "\" + dfile, press)
                End If
            Next
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies only when the destination is absent; with press True, a destination of different size
    ''' is deleted first, so sizes 1200 and 1000 give a fresh copy while two 1000-byte files stay
    ''' untouched even if contents differ. Errors are ignored.
    ''' </summary>
    Private Sub CopieFileExecute(ByVal FileBase As String, ByVal FileDest As String, Optional ByVal press As Boolean = False)
        If press Then
            Try
                If (File.Exists(FileDest) And FileLen(FileBase) <> FileLen(FileDest)) Then
                    File.Delete(FileDest)
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            If Not File.Exists(FileDest) Then
                FileCopy(FileBase, FileDest)
            End If
        Catch ex As Exception
        End Try
    End Sub


    Public Function LireTexte(ByVal FilePath As String) As String
        Dim texte As String = ""
        Try
            ' ASCII decoding turns each byte above 127 into a question mark, and any read failure
            ' yields an empty string.
            texte = My.Computer.FileSystem.ReadAllText(FilePath, Encoding.ASCII)
            ' CRLF becomes the _br marker first so it counts as one break, then lone LF and CR; a,
            ' LF, b, CRLF, c comes out as a, b, c joined by CRLF.
            texte = texte.Replace(vbNewLine, "_br")
            texte = texte.Replace(vbLf, "_br")
            texte = texte.Replace(vbCr, "_br")
            texte = texte.Replace("_br", vbNewLine)
        Catch ex1 As Exception
            texte = ""
        End Try

        Return texte
    End Function

    Public Sub SauverTexte(ByVal FilePath As String, ByVal texte As String)
        ' Unlike WriteTexte, exceptions here are not caught and reach the caller.
        My.Computer.FileSystem.WriteAllText(FilePath, texte, False)
    End Sub
End Module
