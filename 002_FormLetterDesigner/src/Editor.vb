' Runs the main window of a form-letter editor built on a DevExpress RichEditControl. It opens,
' saves, publishes and exports letters, and binds a mail-merge data source to the control. The
' constructor checks the user settings file, builds Config and then fills the application menu, so
' every handler that reads Config.CurrentProfile depends on that order. SelectedMergeFieldSource
' is the state the handlers share: ReloadMailMerge sets it, a profile switch clears it, and the
' load and save handlers read it to look up the merge source name shown in the status bar.
' Documents are read and written through X1RtfDocumentFormat unless another format is picked in
' the open dialog.
Imports System.IO
Imports System.Configuration
Imports System.Text.RegularExpressions
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Commands
Imports Business
Imports Taldevia.UpdateServices

Partial Public Class Editor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ID of the merge source now bound to the editor. An empty string means none, and each
    ''' status-bar update checks for that before looking the ID up in the current profile.
    ''' </summary>
    Private SelectedMergeFieldSource As String = ""


    ''' <summary>
    ''' Builds the dynamic parts of the application menu: images for the menu buttons, a list of
    ''' files from the master repository, and one button per profile. An exception at any step skips
    ''' every later step and is shown in a message box.
    ''' </summary>
    Private Sub ApplicationMenuLoad()

        Try

            Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(Editor))

            ' These keys name other ribbon items' images in this form's resources. If a key is
            ' absent, GetObject returns Nothing and the button simply has no image.
            AddHorizontalLine.LargeGlyph = CType(resources.GetObject("InsertTableItem1.LargeGlyph"), System.Drawing.Image)
            AddHorizontalLine.Glyph = CType(resources.GetObject("InsertTableItem1.Glyph"), System.Drawing.Image)
            NewMenuButtonItem.LargeGlyph = CType(resources.GetObject("FileNewItem1.LargeGlyph"), System.Drawing.Image)
            SaveMenuButtonItem.LargeGlyph = CType(resources.GetObject("FileSaveItem1.LargeGlyph"), System.Drawing.Image)
            PrintMenuButtonItem.LargeGlyph = CType(resources.GetObject("QuickPrintItem1.LargeGlyph"), System.Drawing.Image)

            SaveAsButtonItem.Glyph = CType(resources.GetObject("FileSaveAsItem1.Glyph"), System.Drawing.Image)
            SaveAsButtonItem.LargeGlyph = CType(resources.GetObject("FileSaveAsItem1.LargeGlyph"), System.Drawing.Image)

            SaveButtonItem.Glyph = CType(resources.GetObject("FileSaveItem1.Glyph"), System.Drawing.Image)
            SaveButtonItem.LargeGlyph = CType(resources.GetObject("FileSaveItem1.LargeGlyph"), System.Drawing.Image)

            OpenButtonItem.Glyph = CType(resources.GetObject("FileOpenItem1.Glyph"), System.Drawing.Image)
            OpenButtonItem.LargeGlyph = CType(resources.GetObject("FileOpenItem1.LargeGlyph"), System.Drawing.Image)

            'Populate the Recent Files list
            If Config.CurrentProfile.MasterRepositoryLocation <> "" And CheckPath(Config.CurrentProfile.MasterRepositoryLocation) Then

                'Connects to directory for files
                Dim di As New DirectoryInfo(Config.CurrentProfile.MasterRepositoryLocation)
                ' GetFiles returns the files in no guaranteed order, so which files fall inside
                ' the limit below is not fixed.
                Dim fileCollection() As FileInfo = di.GetFiles()
                Dim number As Integer = 0

                'Loops through all files in directory until the limit is reach
                For Each fi As FileInfo In fileCollection

                    ' The counter goes up for every file examined, not only for .rtf files, so at
                    ' most ten files are looked at. For example, if the first ten files hold three
                    ' .rtf files, only three labels appear, even when later files are .rtf.
                    If number = 10 Then Exit For

                    ' Extension includes the leading dot, so a file named "Letter.rtf" gives
                    ' ".rtf" here.
                    If fi.Extension = ".rtf" Then

                        Dim MenuButtonLabel As New AppMenuFileLabel()
                        MenuButtonLabel.Dock = DockStyle.Top
                        MenuButtonLabel.AutoHeight = True
                        MenuButtonLabel.Caption = fi.Name
                        ' The caption shows only the file name, while Tag keeps the full path.
                        ' MenuItem_LabelClick loads the document from that Tag.
                        MenuButtonLabel.Tag = fi.FullName

                        AddHandler MenuButtonLabel.LabelClick, AddressOf MenuItem_LabelClick

                        pcAppMenuFileLabels.Controls.Add(MenuButtonLabel)

                    End If

                    number += 1

                Next

            End If

            'Populate the Profile list and select current profile
            For Each NewProfile As Profile In Config.Profiles

                Dim NewButton As New DevExpress.XtraBars.BarButtonItem
                ' The Tag holds the profile ID that CurrentProfileMenuItem_LabelClick matches
                ' against Config.Profiles. The "(Current)" suffix is decided once, when the menu
                ' is built.
                NewButton.Caption = If(NewProfile.ID = Config.CurrentProfile.ID, String.Format("{0} (Current)", NewProfile.Name), NewProfile.Name)
                NewButton.Tag = NewProfile.ID
                NewButton.Glyph = My.Resources.gear

                AddHandler NewButton.ItemClick, AddressOf CurrentProfileMenuItem_LabelClick
                pmCurrentProfile.AddItem(NewButton)

            Next

        Catch ex As Exception
            ' The error is reported rather than rethrown, so the form still opens with whatever
            ' menu items were added before the failure.
            MessageBox.Show(String.Format("Error On Menu Population: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads Mail Merge Fields with the specifified source
    ''' </summary>
    ''' <param name="MergeFieldSource">ID of the Merge Source to be used</param>
    ''' <remarks></remarks>
    Private Sub ReloadMailMerge(ByVal MergeFieldSource As String)

        ' Looks up the source by ID in the current profile, builds its data with
        ' MailMergeDataBuilder, and binds it to the control only when a DataSet was produced.
        ' Otherwise SelectedMergeFieldSource, the refresh button and the status text keep their
        ' previous values.
        Try
            Cursor = Cursors.WaitCursor

            Dim mergeSet As MergeFieldSource = Config.CurrentProfile.MergeSources(Config.CurrentProfile.GetIndexOfMergeFieldSource(MergeFieldSource))
            Dim data = New MailMergeDataBuilder(Config.CurrentProfile, mergeSet)
            If Not IsNothing(data.DataSource.DataSet) Then
                ' The stored value is mergeSet.ID, so later status lookups by this ID find the
                ' same source in the current profile.
                SelectedMergeFieldSource = mergeSet.ID
                RefreshMergeSourceItem.Enabled = True
                RichEditControl1.Options.MailMerge.DataSource = data.DataSource
                StatusTextItem.Caption = String.Format("Form Letter Designer - Using {0} as Merge Field Source", mergeSet.Name)

            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("Error In Loading Mail Merge Fields: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure, so the wait cursor set above never outlives this
            ' call.
            Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Accepts an absolute path that starts with a drive letter and colon, or with a backslash, and
    ''' then requires the directory to exist. For example, "C:\Letters" and "C:\" pass the pattern,
    ''' while "Letters" and "C:" fail it and return False without touching the disk.
    ''' </summary>
    Private Shared Function CheckPath(ByVal Path As String) As Boolean

        ' After the root, either a single backslash ends the path or one or more segments follow.
        ' Each segment is a backslash, one non-backslash character, then any characters except / :
        ' * ? < > " |. An empty string fails at the first group.
        Dim r As New Regex("^(([a-zA-Z]\:)|(\\))(\\{1}|((\\{1})[^\\]([^/:*?<>""|]*))+)$")
        Dim m As Boolean = r.IsMatch(Path)

        ' Directory.Exists runs only when the pattern matched. It returns False both for missing
        ' folders and for folders the process cannot access.
        If m Then m = System.IO.Directory.Exists(Path)

        Return m

    End Function

    ''' <summary>
    ''' Handles Corruption of the UserSettings.exe.config file
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckUserConfig()
        ' Reload forces the user settings file to be read now, so a corrupt file raises the
        ' ConfigurationException here, before the constructor goes on to build Config.
        Try
            My.MySettings.Default.Reload()
        Catch ex As ConfigurationException
            ' The path of the broken file is taken from the inner exception, which this cast
            ' requires to be a ConfigurationException as well.
            Dim filename As String = CType(ex.InnerException, ConfigurationException).Filename
            If MessageBox.Show("<ProgramName> has detected that your user settings file has become corrupted. This may be due to a crash or improper exiting of the program. <ProgramName> must reset your user settings in order to continue." + vbCrLf + vbCrLf + "Click Yes to reset your user settings and continue." + vbCrLf + vbCrLf + "Click No if you wish to attempt manual repair or to rescue information before proceeding.", "Corrupt user settings", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                ' Deleting the file and reloading makes the program start again from default user
                ' settings. Declining ends the process at once, without the normal form shutdown.
                File.Delete(filename)
                My.MySettings.Default.Reload()
            Else
                Process.GetCurrentProcess().Kill()
            End If
        End Try
    End Sub

#Region "Ribbon"
#Region "Initialization"

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' X1RtfDocumentExporter and X1RtfDocumentImporter are registered on RichEditControl1, so
        ' this step must follow InitializeComponent, which creates the control.
        X1RtfDocumentExporter.Register(RichEditControl1)
        X1RtfDocumentImporter.Register(RichEditControl1)

        ' The settings check comes before Config is built, and ApplicationMenuLoad reads
        ' Config.CurrentProfile and Config.Profiles, so it must run last.
        CheckUserConfig()
        Config = New ConfigurationOptions()
        ApplicationMenuLoad()

    End Sub

#End Region

#Region "General Form Functions"

    Private Sub Editor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Starts BackgroundUpdater each time the form loads. Nothing here waits for it or reads
        ' its result.
        Dim Updater As New BackgroundUpdater
        Updater.Run()
    End Sub

    ''' <summary>
    ''' The title and the Publish button follow the control's current file name. A document without
    ''' a file name cannot be published, because PublishButtonItem_ItemClick builds its target path
    ''' from that name. SaveAs and template loading call this handler directly, so the title is
    ''' refreshed without a load event.
    ''' </summary>
    Private Sub ExpertRichEditControl_DocumentLoaded(sender As Object, e As EventArgs) Handles RichEditControl1.DocumentLoaded
        If RichEditControl1.Options.DocumentSaveOptions.CurrentFileName <> "" Then
            Me.Text = "Taldevia - Form Letter Designer - " & RichEditControl1.Options.DocumentSaveOptions.CurrentFileName
            PublishButtonItem.Enabled = True
        Else
            Me.Text = "Taldevia - Form Letter Designer - New Document"
            PublishButtonItem.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Handles clicking of menu item to "Quick Access List"
    ''' </summary>
    Private Sub MenuItem_LabelClick(ByVal sender As Object, ByVal e As EventArgs)

        ' Loads the clicked recent file from the path kept in the label's Tag, always as
        ' X1RtfDocumentFormat, since only .rtf files are listed. The two branches below load the
        ' same way and differ only in the status text, which names the merge source when one is
        ' selected.
        Try

            'Closes popup
            ApplicationMenu1.HidePopup()

            Dim Label As AppMenuFileLabel = DirectCast(sender, AppMenuFileLabel)

            If Not IsNothing(Label) Then

                Cursor.Current = Cursors.WaitCursor
                StatusTextItem.Caption = "Form Letter Designer - Loading the Document"

                If SelectedMergeFieldSource <> "" Then

                    ' The merge source name is looked up by ID in the current profile each time,
                    ' rather than being kept from ReloadMailMerge.
                    Dim mergeSet = Config.CurrentProfile.MergeSources(Config.CurrentProfile.GetIndexOfMergeFieldSource(SelectedMergeFieldSource))
                    RichEditControl1.LoadDocument(Label.Tag, X1RtfDocumentFormat.Id)
                    StatusTextItem.Caption = String.Format("Form Letter Designer - Document Loaded, Using {0} as Merge Field Source", mergeSet.Name)

                Else

                    RichEditControl1.LoadDocument(Label.Tag, X1RtfDocumentFormat.Id)
                    StatusTextItem.Caption = "Form Letter Designer - Document Loaded"

                End If

                Cursor.Current = Cursors.Default

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error On Document Load: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Switches Config.CurrentProfile to the profile whose ID equals the clicked item's Tag. The
    ''' loop checks every profile without stopping, so if two profiles shared an ID, the last one
    ''' would win. When nothing matches, the profile and merge source stay unchanged.
    ''' </summary>
    Private Sub CurrentProfileMenuItem_LabelClick(sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

        Try

            'Closes popup
            ApplicationMenu1.HidePopup()

            Dim Item As DevExpress.XtraBars.BarItem = e.Item

            If Not IsNothing(Item) Then

                For Each Profile As Profile In Config.Profiles

                    If Profile.ID = Item.Tag Then

                        Config.CurrentProfile = Profile
                        ' The merge source chosen belongs to the profile left, so none is active now.
                        SelectedMergeFieldSource = ""
                        RefreshMergeSourceItem.Enabled = False

                    End If

                Next

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("Error On Profile Change: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#End Region

#Region "Help Ribbon"

    Private Sub AboutItem1_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AboutItem1.ItemClick

        ' Shows the About form modally through its default instance.
        About.ShowDialog()

    End Sub

#End Region

#Region "Application Menu"

    ''' <summary>
    ''' Handles call to Options form when Options button is clicked on toolstrip
    ''' </summary>
    Private Sub OptionsItem1_ItemClick() Handles OptionsItem1.ItemClick, sbOptions.Click

        ' Options receives the same Config object this form uses, and Using disposes the dialog
        ' once it closes. PublishButtonItem_ItemClick also calls this handler directly, which
        ' works because it takes no parameters.
        Using Form = New Options(Config)

            ApplicationMenu1.HidePopup()
            Form.ShowDialog()

        End Using

    End Sub

    ''' <summary>
    ''' Handles the oldkey shortcut hidden behind Alt-F4 due to the new ribbon system
    ''' Asks user in the event that Alt-F4 is pressed to close the program
    ''' </summary>
    Private Sub sbExit_ItemClick() Handles sbExit.Click
        ApplicationMenu1.HidePopup()
        ' Only OK exits, through Application.Exit, which closes every open form of the
        ' application. Cancel leaves the editor as it was.
        If MessageBox.Show("Are you sure you want to quit?", "Quit?", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
            System.Windows.Forms.Application.Exit()
        End If
    End Sub

#End Region

#End Region

#Region "RichEditControlFunctions"

    ''' <summary>
    ''' Saves to the control's current file name in X1RtfDocumentFormat. A document without one goes
    ''' through SaveAsButtonItem_ItemClick instead, which prompts for a path. After a direct save,
    ''' the status text names the merge source when SelectedMergeFieldSource is set.
    ''' </summary>
    Private Sub SaveButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveButtonItem.ItemClick, SaveMenuButtonItem.ItemClick

        Try

            Cursor = Cursors.WaitCursor

            If RichEditControl1.Options.DocumentSaveOptions.CurrentFileName = "" Then
                SaveAsButtonItem_ItemClick(sender, e)
            Else

                RichEditControl1.SaveDocument(RichEditControl1.Options.DocumentSaveOptions.CurrentFileName, X1RtfDocumentFormat.Id)

                If SelectedMergeFieldSource <> "" Then
                    Dim mergeSet = Config.CurrentProfile.MergeSources(Config.CurrentProfile.GetIndexOfMergeFieldSource(SelectedMergeFieldSource))
                    StatusTextItem.Caption = String.Format("Form Letter Designer - Document Saved, Using {0} as Merge Field Source", mergeSet.Name)
                Else
                    StatusTextItem.Caption = "Form Letter Designer - Document Saved"
                End If

            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show(String.Format("Error On Document Save: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Prompts for a target, starting in the current profile's master repository, and writes the
    ''' document there in X1RtfDocumentFormat. Cancelling leaves the document and the title
    ''' untouched.
    ''' </summary>
    Private Sub SaveAsButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveAsButtonItem.ItemClick

        Try

            'Prompt to save file
            Dim dialog = New SaveFileDialog()
            With dialog
                .InitialDirectory = Config.CurrentProfile.MasterRepositoryLocation
                .Title = "Save Document As"
                .CheckFileExists = False
                .CheckPathExists = True
                .DefaultExt = "rtf"
                .Filter = "Rich Text Document - Tango Compatible (*.rtf)|*.rtf"
                .FilterIndex = 2
                .RestoreDirectory = True
            End With

            If dialog.ShowDialog() = DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor

                If dialog.FileName <> "" Then

                    'Save To Disk
                    RichEditControl1.SaveDocument(dialog.FileName, X1RtfDocumentFormat.Id)
                    ' Calling the DocumentLoaded handler refreshes the title and the Publish state
                    ' for the control's current file name after the save.
                    ExpertRichEditControl_DocumentLoaded(sender, e)

                End If

                Cursor.Current = Cursors.Default
            End If

            dialog.Dispose()

        Catch ex As Exception
            MessageBox.Show(String.Format("Error On Document Save: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same kind of prompt as SaveAs but writes a PDF copy with ExportToPdf. It does not
    ''' call the DocumentLoaded handler, so the title stays as it was.
    ''' </summary>
    Private Sub SaveToPDF(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveToPDFButtonItem.ItemClick

        Try

            'Prompt to save file
            Dim dialog = New SaveFileDialog()
            With dialog
                .InitialDirectory = Config.CurrentProfile.MasterRepositoryLocation
                .Title = "Save Document As PDF"
                .CheckFileExists = False
                .CheckPathExists = True
                .DefaultExt = "pdf"
                .Filter = "Portable Document Format - Adobe (*.pdf)|*.pdf"
                .FilterIndex = 2
                .RestoreDirectory = True
            End With

            If dialog.ShowDialog() = DialogResult.OK Then
                Cursor.Current = Cursors.WaitCursor

                If dialog.FileName <> "" Then
                    'Save To Disk
                    RichEditControl1.ExportToPdf(dialog.FileName)
                End If

                Cursor.Current = Cursors.Default
            End If

            dialog.Dispose()

        Catch ex As Exception
            MessageBox.Show(String.Format("Error On Document PDF Save: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the open document into the profile's publishing location, at the path PublishFilePath
    ''' derives from the current file name, written in X1RtfDocumentFormat. With no publishing
    ''' location set, nothing is written and the user is offered the Options dialog instead.
    ''' </summary>
    Private Sub PublishButtonItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles PublishButtonItem.ItemClick

        Try

            'Checks if document publishing path exists, if it can't handle the situation with prompts to the user
            If Config.CurrentProfile.PublishRepositoryLocation <> "" Then

                Dim FilePath As String = Config.CurrentProfile.PublishFilePath(RichEditControl1.Options.DocumentSaveOptions.CurrentFileName)
                ' An existing published file is overwritten only after Yes. No leaves the file and
                ' the status text unchanged.
                If File.Exists(FilePath) Then
                    If MessageBox.Show("The file already exists within the publishing directory, Do you want to overwrite the file?", "Overwrite Existing File?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes Then
                        RichEditControl1.SaveDocument(FilePath, X1RtfDocumentFormat.Id)
                        StatusTextItem.Caption = "Form Letter Designer - Document Published"
                    End If
                Else
                    RichEditControl1.SaveDocument(FilePath, X1RtfDocumentFormat.Id)
                    StatusTextItem.Caption = "Form Letter Designer - Document Published"
                End If

            Else
                If MessageBox.Show("The Publishing Directory has not been specified, would you like to open up options now to specify a directory?" & vbNewLine & vbNewLine & "Click OK to open up the Options Dialog." & vbNewLine & "Click Cancel to go back to your Document.", "Open Options Dialog?", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                    OptionsItem1_ItemClick()
                End If

                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("Error In Publishing Document: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Handles opening of a new document from the template ribbon tab
    ''' </summary>
    Private Sub NewFromTemplateButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles NewFromTemplateButtonItem.ItemClick

        ' Loads the chosen template by joining the profile's TemplateDirectory and the selected
        ' name with a backslash. This load names no format, unlike the other loads here.
        Try

            Using Form = New SelectTemplate(Config)

                If Form.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    Dim sFile = Form.SelectedTemplate
                    RichEditControl1.LoadDocument(String.Format("{0}\{1}", Config.CurrentProfile.TemplateDirectory, sFile))
                    ' Replacing the template's path with the control's DefaultFileName keeps a
                    ' later Save from writing over the template file. The DocumentLoaded handler
                    ' then sets the title and Publish state for that name.
                    RichEditControl1.Options.DocumentSaveOptions.CurrentFileName = RichEditControl1.Options.DocumentSaveOptions.DefaultFileName
                    ExpertRichEditControl_DocumentLoaded(sender, e)

                End If

            End Using

        Catch ex As Exception
            MessageBox.Show(String.Format("Error Loading Template: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Handles Opening of Local File
    ''' </summary>
    Private Sub OpenButtonItem_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles OpenButtonItem.ItemClick

        Try

            ' This Loading caption is replaced below both after a successful load and after
            ' Cancel, so it does not stay in the status bar in those cases.
            StatusTextItem.Caption = "Form Letter Designer - Loading the Document"

            'Prompt for location of a file
            Dim dialog = New OpenFileDialog()
            With dialog
                .InitialDirectory = Config.CurrentProfile.MasterRepositoryLocation
                .Title = "Open Document"
                .CheckFileExists = True
                .CheckPathExists = True
                .FilterIndex = 1
                .RestoreDirectory = True
                ' The order of these seven filters fixes the FilterIndex values tested below: 1 is
                ' .rtf, 2 is .txt, and so on up to 7 for .xml.
                .Filter = "Rich Text Document - Tango Compatible (*.rtf)|*.rtf|Text Files (*.txt)|*.txt|Hyper Text Markup Language Format(*.htm: *.html)|*.htm|Web Archive, Single File(*.mht)|*.mht|Word 2007 Document (*.docx)|*.docx|Open Document Text Document (*.odt)|*.odt|Word XML Document (*.xml)|*.xml"

            End With

            If dialog.ShowDialog() = DialogResult.OK Then

                If dialog.FileName <> "" Then

                    Cursor.Current = Cursors.WaitCursor

                    'Logic for Determing what Format to Open is Below
                    Select Case dialog.FilterIndex

                        Case 1
                            RichEditControl1.LoadDocument(dialog.FileName, X1RtfDocumentFormat.Id)
                        Case 2
                            RichEditControl1.LoadDocument(dialog.FileName, DocumentFormat.PlainText)
                        Case 3
                            RichEditControl1.LoadDocument(dialog.FileName, DocumentFormat.Html)
                        Case 4
                            RichEditControl1.LoadDocument(dialog.FileName, DocumentFormat.Mht)
                        Case 5
                            RichEditControl1.LoadDocument(dialog.FileName, DocumentFormat.OpenXml)
                        Case 6
                            RichEditControl1.LoadDocument(dialog.FileName, DocumentFormat.OpenDocument)
                        Case 7
                            RichEditControl1.LoadDocument(dialog.FileName, DocumentFormat.WordML)
                    End Select

                    If SelectedMergeFieldSource <> "" Then
                        Dim mergeSet = Config.CurrentProfile.MergeSources(Config.CurrentProfile.GetIndexOfMergeFieldSource(SelectedMergeFieldSource))
                        StatusTextItem.Caption = String.Format("Form Letter Designer - Document Loaded, Using {0} as Merge Field Source", mergeSet.Name)

                    Else
                        StatusTextItem.Caption = "Form Letter Designer - Document Loaded"
                    End If

                    Cursor.Current = Cursors.Default

                End If

            Else

                ' Cancel lands here. No document is loaded, and the Loading caption set at the top
                ' is replaced with the usual loaded text for the document already open.
                If SelectedMergeFieldSource <> "" Then
                    Dim mergeSet = Config.CurrentProfile.MergeSources(Config.CurrentProfile.GetIndexOfMergeFieldSource(SelectedMergeFieldSource))
                    StatusTextItem.Caption = String.Format("Form Letter Designer - Document Loaded, Using {0} as Merge Field Source", mergeSet.Name)

                Else
                    StatusTextItem.Caption = "Form Letter Designer - Document Loaded"
                End If

            End If

            dialog.Dispose()

        Catch ex As Exception
            MessageBox.Show(String.Format("Error On Document Open: {0}", ex.Message), "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
