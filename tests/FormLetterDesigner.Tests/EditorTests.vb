Imports System.IO
Imports Business
Imports Xunit

''' <summary>The Editor's jobs, each from the window the program builds.</summary>
Public Class EditorTests

    ''' <summary>
    ''' OfType keeps only menu items, so separators and hosted panes drop out and the expected
    ''' arrays list just the clickable captions.
    ''' </summary>
    Private Shared Function Captions(ByVal items As ToolStripItemCollection) As String()
        Return items.OfType(Of ToolStripMenuItem)().Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub AppMenuListsRecentFilesAndProfilesAndOpensARecentFile()
        Dim dir As String = NewFolder()
        File.WriteAllText(Path.Combine(dir, "letter.rtf"), LetterRtf)
        ' A non-RTF file sits next to the letter in the master repository; only letter.rtf may
        ' appear among the recent files.
        File.WriteAllText(Path.Combine(dir, "notes.txt"), "not listed")
        Dim main As Profile = TestProfile("Main")
        main.MasterRepositoryLocation = WinPath(dir)
        SaveProfiles(main, TestProfile("Other"))
        Using e As Editor = NewEditor()
            Dim items As ToolStripItemCollection = Menu(e, "File")
            Assert.Equal({"New", "Open", "Save", "Print", "Profile"}, Captions(items))
            ' The current profile is marked "(Current)", and the profiles are listed in the order
            ' they were saved.
            Assert.Equal({"Main (Current)", "Other"}, Captions(Menu(e, "File", "Profile")))
            ' Recent files are AppMenuFileLabel controls inside the menu's hosted panes, so they
            ' are searched for among the controls under each host.
            Dim labels = items.OfType(Of ToolStripControlHost)().SelectMany(Function(h) All(h.Control)).OfType(Of DevExpress.Utils.Frames.AppMenuFileLabel)().ToList()
            Assert.Equal({"letter.rtf"}, labels.Select(Function(l) l.Caption))

            ' The label's click is raised through its OnClick; opening the file must show its
            ' merge field as brace text and report the load in the status line.
            Raise(labels(0), "OnClick", EventArgs.Empty)
            Assert.Contains("Dear {MERGEFIELD FirstName},", e.RichEditControl1.Text)
            Assert.Equal("Form Letter Designer - Document Loaded", e.StatusTextItem.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub FileMenuKeepsItsPanesOnEveryOpening()
        SaveProfiles(TestProfile("Main"))
        Using e As Editor = NewEditor()
            ' Two passes, so panes hosted when the menu first opens must still be there, visible
            ' and parented to the menu, when it opens again.
            For i As Integer = 1 To 2
                Dim hosts = Menu(e, "File").OfType(Of ToolStripControlHost)().ToList()
                ' Pending messages are processed first, so the Exit button's visibility is read
                ' after the menu has laid out its panes.
                Application.DoEvents()
                Dim exitButton = hosts.SelectMany(Function(h) All(h.Control)).OfType(Of Button)().Single(Function(b) b.Text = "Exit")
                Assert.True(exitButton.Visible)
                ' Each hosted control must sit in the strip that currently shows its host; a
                ' control left in another parent would fail here.
                Assert.All(hosts, Sub(h) Assert.Same(h.GetCurrentParent(), h.Control.Parent))
                e.ApplicationMenu1.HidePopup()
                Application.DoEvents()
                ' Collecting garbage and running finalizers after the popup closes shows whether
                ' hiding the menu disposed the hosted controls that the next pass reuses.
                GC.Collect()
                GC.WaitForPendingFinalizers()
                Assert.DoesNotContain(hosts, Function(h) h.Control.IsDisposed)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OpenSaveAndPublishKeepTheMergeFields()
        Dim dir As String = NewFolder(), published As String = NewFolder()
        Dim letter As String = Path.Combine(dir, "letter.rtf")
        File.WriteAllText(letter, LetterRtf)
        Dim p As Profile = TestProfile("Main")
        p.PublishRepositoryLocation = WinPath(published)
        SaveProfiles(p)
        Using e As Editor = NewEditor()
            WithDialogs(Sub() e.OpenButtonItem.PerformClick(), FileName(letter))
            ' Paragraphs end in LF, including one after the last, and the field reads as its code
            ' in braces.
            Assert.Equal("Dear {MERGEFIELD FirstName}," & vbLf & "Regards" & vbLf, e.RichEditControl1.Text)
            Assert.True(e.PublishButtonItem.Enabled)

            ' With the caret at 0, "Hello " goes in front of "Dear".
            e.RichEditControl1.SelectionStart = 0
            e.RichEditControl1.Document.InsertText(e.RichEditControl1.Document.CaretPosition, "Hello ")
            e.SaveButtonItem.PerformClick()
            Dim saved As String = File.ReadAllText(letter)
            ' Saving must turn the brace text back into an RTF field group whose result is the
            ' field name between the \'ab and \'bb guillemets, with the inserted "Hello " kept
            ' ahead of it.
            Assert.Contains("Hello Dear " & vbCr & "{\field{\*\fldinst{MERGEFIELD FirstName}}{\fldrslt{\'abFirstName\'bb}}}" & vbCr & vbLf & ",", saved)
            Assert.Equal("Form Letter Designer - Document Saved", e.StatusTextItem.Caption)

            e.PublishButtonItem.PerformClick()
            ' Publishing copies the saved file unchanged into the publish directory under the same
            ' name.
            Assert.Equal(saved, File.ReadAllText(Path.Combine(published, "letter.rtf")))
            Assert.Equal("Form Letter Designer - Document Published", e.StatusTextItem.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub PublishAsksBeforeOverwritingAndOffersOptionsWithoutADirectory()
        Dim published As String = NewFolder()
        File.WriteAllText(Path.Combine(published, "letter.rtf"), "old")
        Dim p As Profile = TestProfile("Main")
        p.PublishRepositoryLocation = WinPath(published)
        SaveProfiles(p, TestProfile("No publish directory"))
        Using e As Editor = NewEditor()
            e.RichEditControl1.Options.DocumentSaveOptions.CurrentFileName = Path.Combine(NewFolder(), "letter.rtf")
            ' letter.rtf already exists in the publish directory, so the editor asks first;
            ' answering No must leave "old" in place.
            Dim asked = WithDialogs(Sub() e.PublishButtonItem.PerformClick(), Click("No"))
            Assert.Equal("Overwrite Existing File?", asked.Single().Text)
            Assert.Equal("old", File.ReadAllText(Path.Combine(published, "letter.rtf")))

            ' The second profile entry switches to the profile without a publish directory, so
            ' publishing asks to open the options dialog instead; OK opens Options and Close
            ' dismisses it.
            e.pmCurrentProfile.ItemLinks(1).PerformClick()
            asked = WithDialogs(Sub() e.PublishButtonItem.PerformClick(), Click("OK"), Click("Close"))
            Assert.Equal({"Open Options Dialog?", "Options"}, asked.Select(Function(f) f.Text))
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsNamesTheDocument()
        SaveProfiles(TestProfile("Main"))
        Dim target As String = Path.Combine(NewFolder(), "new letter.rtf")
        Using e As Editor = NewEditor()
            e.RichEditControl1.Text = "Hi"
            ' The document has no file name yet, so Save asks for one, and the file dialog is
            ' answered with target.
            WithDialogs(Sub() e.SaveButtonItem.PerformClick(), FileName(target))
            Assert.StartsWith("{\rtf1", File.ReadAllText(target))
            ' Once saved, the window caption ends with the new path and publishing becomes
            ' available.
            Assert.EndsWith(target, e.Text)
            Assert.True(e.PublishButtonItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NewFromTemplateOpensAnUnnamedDocument()
        Dim templates As String = NewFolder()
        File.WriteAllText(Path.Combine(templates, "Reminder.rtf"), LetterRtf)
        Dim p As Profile = TestProfile("Main")
        p.TemplateDirectory = WinPath(templates)
        SaveProfiles(p)
        Using e As Editor = NewEditor()
            Dim pick As Action(Of Form) = Sub(f)
                                              ' The template picker lists only the file names
                                              ' found in the profile's template directory.
                                              Dim list As ListBox = All(f).OfType(Of ListBox)().Single()
                                              Assert.Equal({"Reminder.rtf"}, list.Items.Cast(Of String)())
                                              list.SelectedIndex = 0
                                              Click("OK")(f)
                                          End Sub
            WithDialogs(Sub() e.NewFromTemplateButtonItem.PerformClick(), pick)
            Assert.Contains("{MERGEFIELD FirstName}", e.RichEditControl1.Text)
            ' The template's field groups are read back as brace text, leaving no RTF field markup
            ' in the editor.
            Assert.DoesNotContain("fldinst", e.RichEditControl1.Text)
            ' The new document has no file name, so publishing stays disabled until it is saved.
            Assert.Equal("", e.RichEditControl1.Options.DocumentSaveOptions.CurrentFileName)
            Assert.False(e.PublishButtonItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SaveToPdfWritesTheTextWithinTheCustomMargins()
        SaveProfiles(TestProfile("Main"))
        Dim pdf As String = Path.Combine(NewFolder(), "letter.pdf")
        Using e As Editor = NewEditor()
            e.RichEditControl1.Text = "Dear (friend)"
            Dim twoInches As Action(Of Form) = Sub(f)
                                                   ' The first number box of the margins dialog is set
                                                   ' to 2 inches, which at 72 points per inch is the
                                                   ' 144 looked for in the PDF.
                                                   All(f).OfType(Of NumericUpDown)().First().Value = 2
                                                   Click("OK")(f)
                                               End Sub
            WithDialogs(Sub() e.CustomMarginsBarButtonItem.PerformClick(), twoInches)
            WithDialogs(Sub() e.SaveToPDFButtonItem.PerformClick(), FileName(pdf))
            Dim text As String = File.ReadAllText(pdf)
            Assert.StartsWith("%PDF-1.4", text)
            Assert.Contains("144 ", text)
            ' The parentheses in the text are escaped with backslashes inside the PDF string that
            ' Tj draws.
            Assert.Contains("(Dear \(friend\)) Tj", text)
        End Using
    End Sub

    <Fact>
    Public Sub PrintAlsoWritesThePdfWhenTheProfileAsks()
        Dim output As String = NewFolder(), letter As String = Path.Combine(NewFolder(), "letter.rtf")
        File.WriteAllText(letter, LetterRtf)
        Dim p As Profile = TestProfile("Main")
        p.OutputPDF = True
        p.OutputPDFDirectory = WinPath(output)
        p.OutputPDFPattern = "<name>_printed"
        SaveProfiles(p)
        Using e As Editor = NewEditor()
            e.RichEditControl1.LoadDocument(letter, X1RtfDocumentFormat.Id)
            ' Cancelling the print dialog must not stop the PDF: because the profile sets
            ' OutputPDF, the file is written anyway, named from "<name>_printed" as
            ' letter_printed.pdf in the output directory.
            Dim asked = WithDialogs(Sub() e.PrintMenuButtonItem.PerformClick(), Click("Cancel"))
            Assert.Equal("Print", asked.Single().Text)
            ' The merge field appears in the PDF as its brace text.
            Assert.Contains("(Dear {MERGEFIELD FirstName},) Tj", File.ReadAllText(Path.Combine(output, "letter_printed.pdf")))
        End Using
    End Sub

    <Fact>
    Public Sub MergeFieldSourcesLoadTheirRowsAndAdHocSourceSurvivesSave()
        Dim p As Profile = TestProfile("Main")
        p.MergeFieldSources.Add(New MergeFieldSource("Customers", "Customers", "View or Table"))
        Dim one As New MergeFieldSource("One customer", "Select_Customer", "Stored Procedure")
        one.Parameters.Add(New MergeFieldSource.Parameter With {.Name = "@Id", .Value = "1"})
        p.MergeFieldSources.Add(one)
        SaveProfiles(p)
        Using e As Editor = NewEditor()
            Dim pick = Sub(caption As String) Menu(e, "Mailings", "Merge Field Source").OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = caption).PerformClick()
            Dim rows = Function() CType(e.RichEditControl1.Options.MailMerge.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("FirstName"))).ToArray()
            ' The profile's own sources come first, in the order they were added, followed by the
            ' ad hoc source.
            Assert.Equal({"Customers", "One customer", "Big customers"}, Captions(Menu(e, "Mailings", "Merge Field Source")))
            ' Refresh stays disabled until a source has been chosen.
            Assert.False(e.RefreshMergeSourceItem.Enabled)

            pick("Customers")
            Assert.Equal({"Ann", "Bob", "Cy"}, rows())
            Assert.Equal("Form Letter Designer - Using Customers as Merge Field Source", e.StatusTextItem.Caption)
            Assert.True(e.RefreshMergeSourceItem.Enabled)

            Dim enterTwo As Action(Of Form) = Sub(f)
                                                  ' The prompt labels the parameter without its @
                                                  ' prefix, so "@Id" shows as "Id".
                                                  Assert.Equal("Id", All(f).OfType(Of Label)().Last().Text)
                                                  ' Typing 2 over the saved value 1 narrows the rows
                                                  ' to Bob alone, as checked below.
                                                  All(f).OfType(Of TextBox)().Single().Text = "2"
                                                  Click("Ok")(f)
                                              End Sub
            WithDialogs(Sub() pick("One customer"), enterTwo)
            Assert.Equal({"Bob"}, rows())
            ' Closing the prompt, whether it comes from picking the source again or from Refresh,
            ' keeps the rows already loaded.
            WithDialogs(Sub() pick("One customer"), Sub(f) f.Close())
            Assert.Equal({"Bob"}, rows())
            WithDialogs(Sub() e.RefreshMergeSourceItem.PerformClick(), Sub(f) f.Close())
            Assert.Equal({"Bob"}, rows())

            pick("Big customers")
            ' The ad hoc query loads Bob and Cy and needs no prompt.
            Assert.Equal({"Bob", "Cy"}, rows())
            e.RichEditControl1.Options.DocumentSaveOptions.CurrentFileName = Path.Combine(NewFolder(), "letter.rtf")
            ' With a file name already set, Save shows no dialog, and the status line names both
            ' the save and the source in use.
            Assert.Empty(WithDialogs(Sub() e.SaveButtonItem.PerformClick()))
            Assert.Equal("Form Letter Designer - Document Saved, Using Big customers as Merge Field Source", e.StatusTextItem.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub InsertMergeFieldFiltersAndInsertsAtTheCaret()
        SaveProfiles(TestProfile("Main"))
        Using e As Editor = NewEditor()
            Dim table As New DataTable
            table.Columns.Add("FirstName")
            table.Columns.Add("Amount")
            table.Columns.Add("Fax")
            e.RichEditControl1.Options.MailMerge.DataSource = table
            e.RichEditControl1.Text = "Dear ,"
            ' Caret 5 lies between "Dear " and ",", where the field must land.
            e.RichEditControl1.SelectionStart = 5
            Dim chooseF As Action(Of Form) = Sub(f)
                                                 Dim search As TextBox = CType(f, CustomDialogs.InsertMergeSource).Search
                                                 ' Typing f keeps Fax and FirstName and drops Amount,
                                                 ' and they are listed as Fax then FirstName, not in
                                                 ' column order.
                                                 Raise(search, "OnKeyPress", New KeyPressEventArgs("f"c))
                                                 Dim list As ListBox = All(f).OfType(Of ListBox)().Single()
                                                 Assert.Equal({"Fax", "FirstName"}, list.Items.Cast(Of DevExpress.XtraRichEdit.API.Native.MergeFieldName)().Select(Function(m) m.Name))
                                                 ' Index 1 is FirstName in the filtered list.
                                                 list.SelectedIndex = 1
                                                 Click("Insert")(f)
                                             End Sub
            WithDialogs(Sub() e.InsertMergeFieldItem1.PerformClick(), chooseF)
            Assert.Equal("Dear {MERGEFIELD FirstName},", e.RichEditControl1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FieldFormatIsAddedThenReplaced()
        SaveProfiles(TestProfile("Main"))
        Using e As Editor = NewEditor()
            Dim r As DevExpress.XtraRichEdit.RichEditControl = e.RichEditControl1
            r.Text = "Total {MERGEFIELD Amount} due"
            Dim choose = Sub(caption As String)
                             ' Position 12 falls inside "{MERGEFIELD Amount}", which starts at 6,
                             ' so the context menu offers the two format choices.
                             r.SelectionStart = 12
                             r.ContextMenuStrip.Show(r, Point.Empty)
                             Assert.Equal({FormatTypes.Date1.Caption, FormatTypes.Currency1.Caption}, r.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
                             r.ContextMenuStrip.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = caption).PerformClick()
                             r.ContextMenuStrip.Close()
                         End Sub
            choose(FormatTypes.Date1.Caption)
            ' The date format adds a \@ switch and its picture right after the field name.
            Assert.Equal("Total {MERGEFIELD Amount\@ ""dd/MM/yyyy""} due", r.Text)
            choose(FormatTypes.Currency1.Caption)
            ' Choosing another format replaces the earlier switch instead of adding a second one.
            Assert.Equal("Total {MERGEFIELD Amount\# ""$#,##0.00""} due", r.Text)
            Dim letter As String = Path.Combine(NewFolder(), "total.rtf")
            r.SaveDocument(letter, X1RtfDocumentFormat.Id)
            ' The field result in the saved RTF is just the field name, without the format switch.
            Assert.Contains("{\fldrslt{\'abAmount\'bb}}", File.ReadAllText(letter))

            ' Position 2 is in "Total", outside any field, so the context menu has no items.
            r.SelectionStart = 2
            r.ContextMenuStrip.Show(r, Point.Empty)
            Assert.Equal(0, r.ContextMenuStrip.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DateAndTimeIsInsertedAtTheCaret()
        SaveProfiles(TestProfile("Main"))
        Using e As Editor = NewEditor()
            e.RichEditControl1.Text = "Date: "
            e.RichEditControl1.SelectionStart = 6
            WithDialogs(Sub() e.DateTimeButtonItem.PerformClick(), Click("OK"))
            ' Now.ToString("d") is the current culture's short date, so the expected text follows
            ' the machine's date format.
            Assert.Equal("Date: " & Now.ToString("d"), e.RichEditControl1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub HorizontalLineIsSavedAsATopBorderedTableAndShowsTableTools()
        SaveProfiles(TestProfile("Main"))
        Dim letter As String = Path.Combine(NewFolder(), "line.rtf")
        Using e As Editor = NewEditor()
            e.RichEditControl1.Text = "Above"
            e.RichEditControl1.SelectionStart = 5
            ' A horizontal line is inserted as a table whose style is named HorizontalLineTable.
            e.AddHorizontalLine.PerformClick()
            Assert.Equal("HorizontalLineTable", e.RichEditControl1.Document.Tables.Single().Style.Name)
            ' Table Tools is not on the ribbon while the caret has not been placed in the line.
            Assert.DoesNotContain("Table Tools", Captions(CType(e.RibbonControl1, MenuStrip).Items))

            ' Placing the caret at 7, in the inserted line, and releasing the left button there
            ' must show the Table Tools category.
            e.RichEditControl1.SelectionStart = 7
            Raise(e.RichEditControl1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.True(e.TableToolsRibbonPageCategory1.Visible)
            Assert.Contains("Table Tools", Captions(CType(e.RibbonControl1, MenuStrip).Items))

            WithDialogs(Sub() e.SaveButtonItem.PerformClick(), FileName(letter))
            Dim rtf As String = File.ReadAllText(letter)
            ' Only the top border is written: a width of \brdrw20 in twips is 20 / 20 = 1 point,
            ' and no bottom border may appear.
            Assert.Contains("\trowd\trgaph108\clbrdrt\brdrs\brdrw20\cellx9000", rtf)
            Assert.DoesNotContain("\clbrdrb", rtf)
            e.RichEditControl1.LoadDocument(letter, X1RtfDocumentFormat.Id)
            ' Reloading the file gives back exactly one table for the line.
            Assert.Single(e.RichEditControl1.Document.Tables)
            ' Two more lines must reuse the line's style, leaving the style count at two rather
            ' than adding one per line.
            e.AddHorizontalLine.PerformClick()
            e.AddHorizontalLine.PerformClick()
            Assert.Equal(2, e.RichEditControl1.Document.TableStyles.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchingProfileListsItsMergeSourcesAndDropsTheChosenOne()
        Dim other As Profile = TestProfile("Other")
        other.MergeFieldSources.Add(New MergeFieldSource("Other's customers", "Customers", "View or Table"))
        SaveProfiles(TestProfile("Main"), other)
        Using e As Editor = NewEditor()
            ' Main has no sources of its own, so only the ad hoc source is listed.
            Assert.Equal({"Big customers"}, Captions(Menu(e, "Mailings", "Merge Field Source")))
            Menu(e, "Mailings", "Merge Field Source").OfType(Of ToolStripMenuItem)().Single().PerformClick()
            ' Switching to Other lists its own source before the ad hoc one and drops the source
            ' chosen under Main, so Refresh is disabled again.
            Menu(e, "File", "Profile").OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = "Other").PerformClick()
            Assert.Equal({"Other's customers", "Big customers"}, Captions(Menu(e, "Mailings", "Merge Field Source")))
            Assert.False(e.RefreshMergeSourceItem.Enabled)

            e.RichEditControl1.Options.DocumentSaveOptions.CurrentFileName = Path.Combine(NewFolder(), "letter.rtf")
            Assert.Empty(WithDialogs(Sub() e.SaveButtonItem.PerformClick()))
            ' The save status names no source, since the switch cleared the one picked earlier.
            Assert.Equal("Form Letter Designer - Document Saved", e.StatusTextItem.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndExitAsksFirst()
        SaveProfiles(TestProfile("Main"))
        Using e As Editor = NewEditor()
            Dim about = WithDialogs(Sub() Menu(e, "Help").OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = "About").PerformClick())
            ' The About box must show the editor assembly's version in one of its controls.
            Assert.Contains(All(about.Single()), Function(c) c.Text.Contains(GetType(Editor).Assembly.GetName().Version.ToString()))

            Dim exitButton = Menu(e, "File").OfType(Of ToolStripControlHost)().SelectMany(Function(h) All(h.Control)).OfType(Of Button)().First(Function(b) b.Text = "Exit")
            ' Cancelling the Quit question must leave the editor open.
            Dim asked = WithDialogs(Sub() exitButton.PerformClick(), Click("Cancel"))
            Assert.Equal("Quit?", asked.Single().Text)
            Assert.True(e.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateCheckShowsAboutWhenANewerVersionIsServed()
        ' Port 0 lets the system pick a free port, which is read back for the proxy address.
        Dim server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        server.Start()
        ' As http_proxy would at the start of a run; earlier tests already read the setting.
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & CType(server.LocalEndpoint, Net.IPEndPoint).Port)
        Dim answer = Threading.Tasks.Task.Run(Sub()
                                                  Using client = server.AcceptTcpClient(), stream = client.GetStream()
                                                      Dim buffer(4095) As Byte
                                                      ' A single read is taken as the whole request, and
                                                      ' its content is not checked.
                                                      stream.Read(buffer, 0, buffer.Length)
                                                      Dim reply = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: 9" & vbCrLf & vbCrLf & "99.0.0.0" & vbLf)
                                                      stream.Write(reply, 0, reply.Length)
                                                  End Using
                                              End Sub)
        SaveProfiles(TestProfile("Main"))
        Dim aboutShown As Boolean = False
        WithDialogs(Sub()
                        Using e As New Editor()
                            e.Show()
                            ' The editor's messages are pumped for up to 20 seconds, and the loop
                            ' ends as soon as an About box has been seen.
                            Dim until As Date = Now.AddSeconds(20)
                            Do Until aboutShown Or Now > until
                                Application.DoEvents()
                                Threading.Thread.Sleep(20)
                            Loop
                        End Using
                    End Sub, Sub(f)
                                 ' Every dialog is closed, but only an About box sets the flag.
                                 aboutShown = TypeOf f Is About
                                 f.Close()
                             End Sub)
        server.Stop()
        ' A finished server task shows that the request reached the local server through the
        ' proxy.
        Assert.True(answer.IsCompleted, "no request")
        Assert.True(aboutShown)
    End Sub
End Class
