' A batch HEIC-to-JPEG converter window that collects files into the lvItems list from file
' dialogs, folder scans and drag-and-drop, then converts each file into
' Config.ConvertOutputFolder. Each long task follows one path: the caller puts a new frmProcessing
' in m_processing_window, and DisplayProcessingWindow creates a fresh cancellation source and
' shows that window modally with a callback. The callback polls m_cancel_token and hands list
' updates back through Invoke or BeginInvoke. A language change runs from SwitchLanguage through
' Config.OnLanguageChanged into UpdateLanguageText, which also lays out the controls. OnLoad must
' run its setup in order, because later steps read state that earlier steps set.
Imports System.ComponentModel
Imports System.Threading
Imports Zenvitor.CommUtilities

Public Class frmMain
    ''' <summary>
    ''' Holds the progress dialog of the current task. OpenFile, OpenFolder, the drop handler and
    ''' StartConvert each replace it with a new frmProcessing before calling
    ''' DisplayProcessingWindow. AddItems reads this field directly instead of the callback's
    ''' sender, so it must point at the dialog that is running.
    ''' </summary>
    Private m_processing_window As frmProcessing = Nothing
    ''' <summary>
    ''' A new source is created for every DisplayProcessingWindow call, so a cancel from an earlier
    ''' task never carries over into the next one.
    ''' </summary>
    Private m_cancel_token As CancellationTokenSource = Nothing

    ''' <summary>
    ''' Evaluated again on every read, so it always reflects the current Config.AppLanguage and
    ''' Config.AppType, including after UnlimitedAuthorizeCheck or a language switch changes them.
    ''' </summary>
    Public Shared ReadOnly Property ProductInfo As CommProduct.CommProductInfo
        Get
            Return CommProduct.GetProductInfo(CommProduct.enumProductID.ZENVITOR_HEIC_CONVERTER, Config.AppLanguage, Config.AppType)
        End Get
    End Property
    Public Sub New()
        InitializeComponent()
        DpiHelper.SetDpiAware()
        ' Stays hidden from the start; nothing else in this window shows it again.
        PanelItems.Visible = False
    End Sub

    ''' <summary>
    ''' Window init
    ''' </summary>
    ''' <param name="e"></param>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The base call comes first so the Load event fires before any of the setup below runs.
        MyBase.OnLoad(e)
        Me.Icon = My.Resources.icon
        ' One Try covers the whole setup, so an exception at any step skips all later steps,
        ' leaving the window partly initialised, and is only logged.
        Try
            ' The menu bar, the list's popup menu and the drop-tip panel all route to the same
            ' OpenFile and OpenFolder handlers, so every way of adding files behaves the same.
            AddHandler OpenFilesToolStripMenuItem.Click, AddressOf OpenFile
            AddHandler OpenDirectoryToolStripMenuItem.Click, AddressOf OpenFolder
            AddHandler ExitToolStripMenuItem.Click, Sub() Me.Close()
            AddHandler ClearTaskToolStripMenuItem.Click, Sub() Me.ClearItems()
            AddHandler AddFilesPopupMenuItem.Click, AddressOf OpenFile
            AddHandler OpenFolderPopupMenuItem.Click, AddressOf OpenFolder
            AddHandler ClearTaskPopupMenuItem.Click, Sub() Me.ClearItems()
            AddHandler AboutToolStripMenuItem.Click, Sub()
                                                         Dim aboutBox = New frmAbout(Me)
                                                         aboutBox.ShowDialog()
                                                     End Sub
            AddHandler CheckForUpdatesToolStripMenuItem.Click, Sub() Updater.Check()
            AddHandler FeedbackToolStripMenuItem.Click, Sub()
                                                            ' Both the application log and the shared-library
                                                            ' log are attached before SubmitFeedback, so the
                                                            ' report includes each of them.
                                                            Feedback.AddLogFile(Config.LogFile, False)
                                                            Feedback.AddLogFile(Zenvitor.CommUtilities.Config.CommUtilitiesLogFile, False)
                                                            Feedback.SubmitFeedback()
                                                        End Sub
            AddHandler TechnicialSupportToolStripMenuItem.Click, Sub() Utils.OpenFile(Config.AppInfo.SupportUrl)
            AddHandler RemoveToolStripMenuItem.Click, Sub()
                                                          ' The loop runs from the last selected item down to
                                                          ' the first because each Remove shrinks
                                                          ' SelectedItems. With 3 selected it visits indexes
                                                          ' 2, 1 and 0; a forward loop would skip every other
                                                          ' item.
                                                          For i = lvItems.SelectedItems.Count - 1 To 0 Step -1
                                                              lvItems.SelectedItems(i).Remove()
                                                          Next
                                                          UpdateItemsCount()
                                                      End Sub
            AddHandler ShareToolStripMenuItem.Click, Sub()
                                                         ' SelectedItems(0) is reached only through the popup
                                                         ' menu, whose Opening handler below enables this
                                                         ' entry only when at least one item is selected. The
                                                         ' same precondition covers the open-folder and
                                                         ' properties handlers.
                                                         Dim lvItem = CType(lvItems.SelectedItems(0), lvItem)
                                                         Dim frmUpload = New frmUpload(lvItem.FileName, Nothing)
                                                         frmUpload.ShowDialog()
                                                     End Sub
            AddHandler EditToolStripMenuItem.Click, Sub() Utils.OpenFile(CommProduct.GetProductInfo(CommProduct.enumProductID.ZENVITOR_MOBILE_PHOTO_EDITOR, Config.AppLanguage, Config.AppType).ProductUrl)
            AddHandler SendToPhoneToolStripMenuItem.Click, Sub()
                                                               ' A separate address is used when the current UI
                                                               ' language is Chinese; every other language gets the
                                                               ' default.
                                                               Dim open_url As String = "https://phonetransfer.example"
                                                               If Lang.IsCurrentLanguageChinese() Then
                                                                   open_url = "https://phonetransfer-cn.example"
                                                               End If
                                                               Utils.OpenFile(open_url)
                                                           End Sub
            AddHandler OpenFolderToolStripMenuItem.Click, Sub() Utils.OpenFolderAndSelectFile(CType(lvItems.SelectedItems(0), lvItem).FileName)
            AddHandler PropertiesToolStripMenuItem.Click, Sub()
                                                              Dim lvItem = CType(lvItems.SelectedItems(0), lvItem)
                                                              ' The dialog receives the item's current FileInfo.
                                                              ' Whatever the dialog holds when it closes is
                                                              ' written back to the item, whichever button closed
                                                              ' it.
                                                              Dim frmFileInfo = New frmFileInfo(lvItem.FileName, lvItem.FileInfo)
                                                              frmFileInfo.ShowDialog()
                                                              lvItem.FileInfo = frmFileInfo.FileInfo
                                                          End Sub
            ' Runs every time the menu opens, so the enabled states follow the current selection.
            ' This is what prevents the handlers above from indexing an empty SelectedItems.
            AddHandler popupMenu.Opening, Sub()
                                              RemoveToolStripMenuItem.Enabled = lvItems.SelectedItems.Count > 0
                                              ShareToolStripMenuItem.Enabled = lvItems.SelectedItems.Count > 0
                                              EditToolStripMenuItem.Enabled = lvItems.SelectedItems.Count > 0
                                              SendToPhoneToolStripMenuItem.Enabled = lvItems.SelectedItems.Count > 0
                                              OpenFolderToolStripMenuItem.Enabled = lvItems.SelectedItems.Count > 0
                                              PropertiesToolStripMenuItem.Enabled = lvItems.SelectedItems.Count > 0
                                          End Sub
            ' The drop-tip panel replaces the list while the list is empty, so it forwards drops,
            ' drag entry and add-file clicks to the same handlers the list uses.
            AddHandler m_drag_tips.OnEventDragDrop, AddressOf DragDropProcess
            AddHandler m_drag_tips.OnEventDragEnter, AddressOf DragEnterProcess
            AddHandler m_drag_tips.OnEventAddFiles, AddressOf OpenFile
            AddHandler lvItems.DragDrop, AddressOf DragDropProcess
            AddHandler lvItems.DragEnter, AddressOf DragEnterProcess
            AddHandler btnConvert.Click, Sub() StartConvert()
            ' Both options are written to Config as soon as they change, so no separate save step
            ' is needed before converting.
            AddHandler checkboxKeepExif.CheckedChanged, Sub() Config.ConvertKeepExif = checkboxKeepExif.Checked
            ' NumericUpDown.Value is a Decimal; Convert.ToInt32 rounds it to the nearest integer,
            ' with halves going to the even one.
            AddHandler nudQuality.ValueChanged, Sub() Config.ConvertQuality = Convert.ToInt32(nudQuality.Value)
            AddHandler btnOpenFolder.Click, Sub() Utils.OpenFile(Config.ConvertOutputFolder)
            AddHandler btnBrowse.Click, Sub()
                                            Dim dlg As System.Windows.Forms.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
                                            dlg.Description = Lang.Get("SelectFolder")
                                            ' The dialog opens on the saved folder only when that
                                            ' folder is set and still exists; otherwise it opens
                                            ' at its default.
                                            If Not String.IsNullOrEmpty(Config.ConvertOutputFolder) AndAlso IO.Directory.Exists(Config.ConvertOutputFolder) Then
                                                dlg.SelectedPath = Config.ConvertOutputFolder
                                            End If

                                            ' Config and the text box are both updated only on OK.
                                            ' Cancelling leaves the previous output folder in
                                            ' place.
                                            If dlg.ShowDialog() = DialogResult.OK Then
                                                Config.ConvertOutputFolder = dlg.SelectedPath
                                                txtOutput.Text = Config.ConvertOutputFolder
                                            End If
                                        End Sub
            AddHandler btnAccount.Click, Sub() Native.Passport.Passport.Instance.ShowAccountWindow()
            ' These two buttons are shown only in the pro version, as set further down in OnLoad.
            AddHandler btnMessage.Click, Sub() Native.Passport.Passport.Instance.ShowInternalPurchaseWindow(0)

            '---------------------------------------------------
            '处理高级版相关
            '---------------------------------------------------
            UnlimitedAuthorizeCheck()

            '---------------------------------------------------
            '支持多语言功能初始化
            '---------------------------------------------------
            Lang.Init()
            ' Lang must be initialised and pointed at the configured language before any Lang.Get
            ' call below or in UpdateLanguageText.
            Lang.CurrentLanguageName = Config.AppLanguage

            '支持多语言菜单项处理
            For Each lang_info As LangInfo In Lang.LangInfos
                ' Builds one menu item per available language and routes every one to
                ' SwitchLanguage. The image is picked by DPI scaling, then cleared a few lines
                ' later.
                Dim item As New ToolStripMenuItem(lang_info.DisplayName, IIf(DpiHelper.Scaled, lang_info.Image2x, lang_info.Image),
                               New EventHandler(AddressOf SwitchLanguage))
                ' SwitchLanguage reads the LangInfo back from Tag to learn which language was
                ' chosen.
                item.Tag = lang_info
                item.ImageAlign = ContentAlignment.BottomCenter
                item.ImageScaling = ToolStripItemImageScaling.None
                item.Image = Nothing
                ' Only the item whose LanguageName equals the configured language starts checked.
                item.Checked = Config.AppLanguage = lang_info.LanguageName
                LanguageToolStripMenuItem.DropDownItems.Add(item)
            Next

            ' Attached after the menu is built and before CommInfo is initialised. Each language
            ' change resyncs Lang, refreshes every label and pushes the new language and URLs into
            ' the shared and native modules.
            AddHandler Config.OnLanguageChanged, Sub()
                                                     '同步语言设置
                                                     Lang.CurrentLanguageName = Config.AppLanguage
                                                     Me.UpdateLanguageText()

                                                     '更新通用模块中的语言设置
                                                     CommInfo.AppInfo.Language = Config.AppLanguage
                                                     ' The URL info is rebuilt because Config.AppInfo's
                                                     ' URLs can differ per language.
                                                     CommInfo.UrlInfo = GetCommUrlInfo()

                                                     '更新公共本地程序的语言设置
                                                     Native.CommNative.UpdateProductInfo(GetCommProductNativeInfo(), Config.AppLanguage, Config.AppInfo.Name)
                                                     Native.CommNative.UpdateLanguage(Config.AppLanguage)
                                                 End Sub


            '从配置文件中读取公共设置
            checkboxKeepExif.Checked = Config.ConvertKeepExif
            ' The controls are loaded after the handlers at 87–88 are attached, so these
            ' assignments write the same values straight back to Config.
            nudQuality.Value = Config.ConvertQuality
            txtOutput.Text = Config.ConvertOutputFolder

            '---------------------------------------------------
            '初始化通用模块
            '---------------------------------------------------
            CommInfo.Init(GetCommWindowInfo(), GetCommAppInfo(), GetCommUrlInfo())
            ' Must follow CommInfo.Init: GetCommAppNativeInfo reads CommInfo.AppInfo.GUID, which
            ' CommInfo.Init sets up.
            Native.CommNative.Init(GetCommAppNativeInfo(), GetCommProductNativeInfo(), GetCommWindowNativeInfo())

            '---------------------------------------------------
            '初始化UI依赖
            '---------------------------------------------------
            Native.Passport.Passport.UIInit(Me.Handle)
            ' Switches to DPI scaling before the fonts and sizes below are applied, so they are
            ' scaled for the current display.
            AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
            Font = Fonts.Font12
            btnConvert.Font = Fonts.Font14
            mainMenu.Font = Fonts.Font12
            mainStatus.Font = Fonts.Font12
            popupMenu.Font = Fonts.Font12
            txtOutput.Font = Fonts.Font12
            nudQuality.Font = Fonts.Font12
            checkboxKeepExif.Font = Fonts.Font12

            ' Worked example: at 150% scaling 600×700 becomes about 900×1050. Setting both
            ' MinimumSize and Size opens the window at its smallest allowed size.
            Dim min_size = DpiHelper.GetScaledSize(New Size(600, 700))
            MinimumSize = min_size
            Size = min_size

            '账号相关控件仅在专业版显示
            btnAccount.Visible = Config.IsProVersion
            btnMessage.Visible = Config.IsProVersion

            '初始化ListView
            lvItems.Columns.Clear()
            ' Columns are created in the order Status, FileName, Size, so index 0 is Status.
            ' UpdateLanguageText relies on these indexes when it renames the columns.
            lvItems.Columns.Add(Lang.GetComm("Status"), 60, HorizontalAlignment.Left)
            lvItems.Columns.Add(Lang.GetComm("FileName"), 200, HorizontalAlignment.Left)
            lvItems.Columns.Add(Lang.GetComm("Size"), 90, HorizontalAlignment.Left)
            ' Moves the Status column's display position to the last slot, so it appears on the
            ' right while keeping index 0.
            lvItems.Columns(0).DisplayIndex = lvItems.Columns.Count - 1
            ' The file-name column takes the width the fixed-width columns leave. For example, a
            ' 560-pixel-wide list gives it 380.
            lvItems.Columns(1).Width = lvItems.Width - 180

            ' Layout runs before UpdateItemsCount because UpdateItemsCount copies lvItems' final
            ' bounds onto the drop-tip panel.
            UpdateLanguageText()
            UpdateItemsCount()

        Catch ex As Exception
            Logger.Log.e(ex)
        End Try
    End Sub

    Protected Overrides Sub OnClosing(e As CancelEventArgs)
        ' The close is not cancelled. Cleanup below runs once the base handler has raised the
        ' Closing event.
        MyBase.OnClosing(e)

        Try
            Native.CommNative.Dispose()
            Utils.DeleteDirectory(Config.AppTempDir)
        Catch ex As Exception
            Logger.Log.e(ex)
        Finally
            ' In Finally, so the process ends whether or not the native dispose or the temp-folder
            ' delete throws.
            System.Diagnostics.Process.GetCurrentProcess().Kill()
        End Try
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)

        ' Centres the window in the primary screen's working area using the size OnLoad set.
        ' Updater.CheckSilent is the no-prompt variant of the menu's Updater.Check.
        Me.Location = Utils.GetCenterLocationInRectangle(Me.Size, My.Computer.Screen.WorkingArea)
        Updater.CheckSilent()
    End Sub

    ''' <summary>
    ''' 切换界面语言
    ''' </summary>
    Private Sub SwitchLanguage(ByVal ss As ToolStripMenuItem, ByVal ee As EventArgs)
        ' Makes the language items act like radio buttons: the clicked one is checked and the loop
        ' clears all others. UI text is not refreshed here; that work sits in the
        ' Config.OnLanguageChanged handler attached in OnLoad.
        ss.Checked = True
        Config.AppLanguage = CType(ss.Tag, LangInfo).LanguageName
        ' Each drop-down entry is treated as a ToolStripMenuItem, which holds because OnLoad adds
        ' only those to this menu.
        For Each menu_item As ToolStripMenuItem In LanguageToolStripMenuItem.DropDownItems
            If menu_item IsNot ss Then
                menu_item.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' 清空所有待处理项
    ''' </summary>
    Private Sub ClearItems()
        ' After clearing, UpdateItemsCount hides the empty list, shows the drop tips and disables
        ' conversion.
        lvItems.Items.Clear()
        UpdateItemsCount()
    End Sub

    ''' <summary>
    ''' 显示一个处理窗口
    ''' </summary>
    ''' <param name="callback"></param>
    Private Sub DisplayProcessingWindow(ByVal callback As ProcessCallbackDelegate)
        ' Precondition: the caller has already put a new frmProcessing in m_processing_window.
        ' ShowDialog blocks until that window closes.
        Try
            m_cancel_token = New CancellationTokenSource()
            m_processing_window.SetProcessCallback(callback)
            Dim dlgResult = m_processing_window.ShowDialog()
            ' The token is cancelled only after ShowDialog returns Cancel. Loops in the callbacks
            ' that poll m_cancel_token then stop at their next check.
            If dlgResult = System.Windows.Forms.DialogResult.Cancel Then
                m_cancel_token.Cancel()
            End If
        Catch ex As Exception
            Logger.Log.e(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 刷新当前窗口的语言文字
    ''' </summary>
    Private Sub UpdateLanguageText()
        Try
            Me.Text = Config.AppInfo.Name

            '同步更新通用模块中的语言设置
            CommInfo.AppInfo = GetCommAppInfo()
            CommInfo.UrlInfo = GetCommUrlInfo()

            FileToolStripMenuItem.Text = Lang.Get("MenuFile")
            OpenFilesToolStripMenuItem.Text = Lang.Get("AddFiles") & "..."
            OpenDirectoryToolStripMenuItem.Text = Lang.Get("OpenFolder") & "..."
            ClearTaskToolStripMenuItem.Text = Lang.Get("ClearTask")
            ExitToolStripMenuItem.Text = Lang.Get("Exit")
            LanguageToolStripMenuItem.Text = Lang.Get("Language")
            HelpToolStripMenuItem.Text = Lang.Get("Help")
            TechnicialSupportToolStripMenuItem.Text = Lang.Get("Support")
            FeedbackToolStripMenuItem.Text = Lang.Get("Feedback") & "..."
            CheckForUpdatesToolStripMenuItem.Text = Lang.Get("CheckUpdate") & "..."
            AboutToolStripMenuItem.Text = Lang.Get("About") & "..."
            RemoveToolStripMenuItem.Text = Lang.Get("RemoveSelected")
            ' The localized string holds a placeholder token that is replaced with
            ' Config.UploadWebsite, so the site name never needs translating.
            ShareToolStripMenuItem.Text = Lang.Get("CommShareOn").Replace("[#Twitter#]", Config.UploadWebsite) & "..."
            EditToolStripMenuItem.Text = Lang.Get("Edit") & "..."
            SendToPhoneToolStripMenuItem.Text = Lang.Get("SendToBobileDevice") & "..."
            OpenFolderToolStripMenuItem.Text = Lang.Get("MenuOpenSelect")
            PropertiesToolStripMenuItem.Text = Lang.Get("FileInfo") & "..."
            AddFilesPopupMenuItem.Text = Lang.Get("AddFiles") & "..."
            OpenFolderPopupMenuItem.Text = Lang.Get("OpenFolder") & "..."
            ClearTaskPopupMenuItem.Text = Lang.Get("ClearTask")

            checkboxKeepExif.Text = Lang.Get("KeepExifData")
            lblQuality.Text = Lang.Get("JpegQuality") & ":"
            lblOutput.Text = Lang.Get("OutputDir") & ":"
            btnOpenFolder.Text = Lang.Get("OpenFolder")
            btnConvert.Text = Lang.Get("StartConvert")


            ' Columns are renamed by index: 1 is FileName, 2 is Size and 0 is Status, matching the
            ' creation order in OnLoad.
            lvItems.Columns(1).Text = Lang.GetComm("FileName")
            lvItems.Columns(2).Text = Lang.GetComm("Size")
            lvItems.Columns(0).Text = Lang.GetComm("Status")

            '---------------------------------------------------
            '刷新用到的外部控件布局
            '---------------------------------------------------

            btnConvert.Left = ClientSize.Width - btnConvert.Width - Config.MarginWindow
            btnConvert.Height = DpiHelper.GetScaledValue(25)
            btnOpenFolder.Height = DpiHelper.GetScaledValue(25)
            btnBrowse.Height = DpiHelper.GetScaledValue(25)
            btnConvert.Top = mainStatus.Top - btnConvert.Height - Config.MarginWindow


            lblOutput.Left = Config.MarginWindow
            ' Centres the label on btnConvert's row: Top = btnConvert.Top + (btnConvert.Height -
            ' height) / 2. With a 25-pixel button and a 20-pixel label the offset is 2.5, which
            ' VB's conversion to Integer rounds to even, giving 2.
            lblOutput.Top = btnConvert.Top + (btnConvert.Height - lblOutput.Height) / 2

            ' Right to left: btnOpenFolder sits six control margins left of btnConvert, and
            ' btnBrowse one margin left of btnOpenFolder. txtOutput then stretches from the
            ' label's right edge to btnBrowse.
            btnOpenFolder.Left = btnConvert.Left - btnOpenFolder.Width - Config.MarginControl * 6
            btnOpenFolder.Top = btnConvert.Top + (btnConvert.Height - btnOpenFolder.Height) / 2

            btnBrowse.Left = btnOpenFolder.Left - btnBrowse.Width - Config.MarginControl
            btnBrowse.Top = btnConvert.Top + (btnConvert.Height - btnBrowse.Height) / 2

            txtOutput.Left = lblOutput.Right + Config.MarginControl
            txtOutput.Top = btnConvert.Top + (btnConvert.Height - txtOutput.Height) / 2
            txtOutput.Width = btnBrowse.Left - txtOutput.Left - Config.MarginControl

            ' The options row goes four control margins above the output row. Quality label and
            ' spinner follow the checkbox to the right and are centred on it.
            checkboxKeepExif.Top = lblOutput.Top - checkboxKeepExif.Height - Config.MarginControl * 4
            lblQuality.Left = checkboxKeepExif.Right + Config.MarginControl * 2
            lblQuality.Top = checkboxKeepExif.Top + (checkboxKeepExif.Height - lblQuality.Height) / 2
            nudQuality.Left = lblQuality.Right + Config.MarginControl
            nudQuality.Top = checkboxKeepExif.Top + (checkboxKeepExif.Height - nudQuality.Height) / 2

            lvItems.Top = mainMenu.Bottom + Config.MarginWindow
            lvItems.Left = Config.MarginWindow
            lvItems.Width = ClientSize.Width - Config.MarginWindow * 2
            ' The list fills the space from below the menu to two window margins above the options
            ' row, so its height depends on checkboxKeepExif.Top having been set first.
            lvItems.Height = checkboxKeepExif.Top - lvItems.Top - Config.MarginWindow * 2

            m_drag_tips.UpdateLanguageText()

            lblItemsCount.Text = String.Format("{0}: {1}", Lang.Get("Jobs"), lvItems.Items.Count)

            btnAccount.Image = ResMgr.Table.ImageAccount
            btnAccount.ImageNormal = ResMgr.Table.ImageAccount
            btnAccount.ImageMouseHover = ResMgr.Table.ImageAccountMouseEnter
            btnAccount.ImageMouseDown = ResMgr.Table.ImageAccountMouseDown

            btnMessage.Image = ResMgr.Table.ImageMessage
            btnMessage.ImageNormal = ResMgr.Table.ImageMessage
            btnMessage.ImageMouseHover = ResMgr.Table.ImageMessageMouseEnter
            btnMessage.ImageMouseDown = ResMgr.Table.ImageMessageMouseDown

            btnMessage.Left = lvItems.Right - btnMessage.Width
            btnAccount.Left = btnMessage.Left - btnAccount.Width - Config.MarginWindow * 2
            ' The account and message buttons are right-aligned to the list and vertically centred
            ' in the band between the top of the client area and lvItems.Top.
            btnMessage.Top = (lvItems.Top - btnMessage.Height) / 2
            btnAccount.Top = btnMessage.Top
        Catch ex As Exception
            Logger.Log.e(ex)
        End Try
    End Sub

    Private Function GetCommWindowInfo() As CommWindowInfo
        ' Captures the window handle and icon for the shared module. It needs the handle, so it is
        ' called only from OnLoad, once the form exists.
        Return New CommWindowInfo() With {.Handle = Me.Handle, .Icon = Me.Icon}
    End Function

    Private Function GetCommAppInfo() As CommAppInfo
        Dim app_info = New CommAppInfo() With {
            .AppID = Config.AppInfo.ID,
            .AppType = Config.AppType,
            .Version = Config.AppVersion,
            .Language = Config.AppLanguage
        }
        ' The pro version reports the embedded activation type; every other build reports local
        ' activation.
        If Config.IsProVersion Then
            app_info.ActivateType = enumAppActivateType.EMBED
        Else
            app_info.ActivateType = enumAppActivateType.LOCAL
        End If
        Return app_info
    End Function

    Private Function GetCommUrlInfo() As CommUrlInfo
        ' Order and Renew both point at the store URL.
        Return New CommUrlInfo() With {
        .Home = Config.AppInfo.ProductUrl,
        .Order = Config.AppInfo.StoreUrl,
        .Renew = Config.AppInfo.StoreUrl,
        .Forum = Config.AppInfo.ForumUrl,
        .FAQ = Config.AppInfo.FAQUrl,
        .Support = Config.AppInfo.SupportUrl
        }
    End Function

    Private Function GetCommAppNativeInfo() As Native.CommAppInfo
        Dim comm_app = New Native.CommAppInfo()
        ' If reading any product or config value throws, the method returns Nothing, and
        ' Native.CommNative.Init receives Nothing instead of a partial object.
        Try
            comm_app.AppID = CommProduct.enumProductID.ZENVITOR_HEIC_CONVERTER
            comm_app.Name = CommProduct.GetProductIdentify(CommProduct.enumProductID.ZENVITOR_HEIC_CONVERTER)
            comm_app.LocalizedName = CommProduct.GetProductInfo(CommProduct.enumProductID.ZENVITOR_HEIC_CONVERTER, Config.AppLanguage).Name
            comm_app.AppType = Config.AppType
            comm_app.AppVersion = Config.AppVersion
            comm_app.Language = Config.AppLanguage
            ' Reads the GUID from CommInfo.AppInfo, so this works only after CommInfo.Init has
            ' run.
            comm_app.CommGuid = CommInfo.AppInfo.GUID
            comm_app.UseMutilLogin = False
        Catch
            comm_app = Nothing
        End Try

        Return comm_app
    End Function

    Private Function GetCommProductNativeInfo() As Native.CommProductInfo
        Try
            ' Copies the shared product record's URLs into the native structure. Any exception
            ' gives Nothing, just as in GetCommAppNativeInfo.
            Dim comm_product As CommProduct.CommProductInfo = ProductInfo
            Return New Native.CommProductInfo() With {
                .HomeUrl = comm_product.HomeUrl,
                .ProductUrl = comm_product.ProductUrl,
                .ForumUrl = comm_product.ForumUrl,
                .FAQUrl = comm_product.FAQUrl,
                .SupportUrl = comm_product.SupportUrl,
                .StoreUrl = comm_product.StoreUrl
            }
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Function GetCommWindowNativeInfo() As Native.CommWindowInfo
        Try
            Return New Native.CommWindowInfo() With {
                .Icon = Me.Icon
            }
        Catch
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' 处理高级版未授权的情况
    ''' </summary>
    Private Sub UnlimitedAuthorizeCheck()
        ' AuthorizeCheck must run before LaunchedByUnlimited and the authorized values below are
        ' read.
        Native.Unlimited.NativeUnlimited.AuthorizeCheck()
        If Native.Unlimited.NativeUnlimited.LaunchedByUnlimited Then
            '使用高级版打开，需要使用授权的语言和类型
            Config.AppLanguage = Native.Unlimited.NativeUnlimited.AuthorizedAppLanguage
            Config.AppType = Native.Unlimited.NativeUnlimited.AuthorizedAppType
        End If
    End Sub

    ''' <summary>
    ''' 刷新子项数量显示
    ''' </summary>
    Private Sub UpdateItemsCount()
        Try
            lblItemsCount.Text = String.Format("{0}: {1}", Lang.Get("Jobs"), lvItems.Items.Count)
            ' Conversion is enabled only while the list holds at least one item.
            btnConvert.Enabled = lvItems.Items.Count > 0

            ' With no items, the list is hidden and the drop-tip panel takes its exact bounds with
            ' a border. With items, the list returns and the panel is hidden.
            If lvItems.Items.Count = 0 Then
                lvItems.Visible = False
                m_drag_tips.BorderStyle = BorderStyle.FixedSingle
                m_drag_tips.Location = lvItems.Location
                m_drag_tips.Size = lvItems.Size
                m_drag_tips.Visible = True
            Else
                lvItems.Visible = True
                m_drag_tips.Visible = False
            End If
        Catch ex As Exception
            Logger.Log.e(ex)
        End Try
    End Sub

    Private Sub DragDropProcess(ByVal sender As Object, ByVal drgevent As DragEventArgs)
        Try
            ' Only dropped paths whose extension is in Config.AllowedDragFileExtensions are kept.
            ' Path.GetExtension keeps the leading dot, so "IMG_1.HEIC" is compared as ".heic"
            ' after ToLower.
            Dim file_list As List(Of String) = New List(Of String)
            Dim MyFiles() As String = drgevent.Data.GetData(DataFormats.FileDrop)
            For i = 0 To MyFiles.Length - 1
                Dim drag_file = MyFiles(i)
                '过滤扩展名
                If Utils.InArray(IO.Path.GetExtension(drag_file).ToLower, Config.AllowedDragFileExtensions) Then
                    file_list.Add(drag_file) '将文件加入队列
                End If
            Next

            ' If nothing passes the filter, no progress window opens and the drop is silently
            ' ignored. Exceptions also end the drop with no message or log entry.
            If file_list.Count > 0 Then
                m_processing_window = New frmProcessing()

                m_processing_window.Text = Lang.Get("Adding") & "..."
                m_processing_window.Description = Lang.Get("Adding") & "..."
                DisplayProcessingWindow(Sub(ss, ee)
                                            AddItems(file_list.ToArray)
                                        End Sub)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DragEnterProcess(ByVal sender As Object, ByVal drgevent As DragEventArgs)
        Try
            ' Without a non-None Effect, Windows Forms rejects the drop and DragDropProcess never
            ' runs. Any file-drop data, including auto-converted data, is accepted here; filtering
            ' happens on drop.
            If (drgevent.Data.GetDataPresent(DataFormats.FileDrop, True) = True) Then
                drgevent.Effect = DragDropEffects.Link
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OpenFile(ByVal sender As Object, e As EventArgs)
        Try
            Dim dlgOpenFile = New OpenFileDialog()
            dlgOpenFile.Filter = Config.OpenFileDialogFilter
            dlgOpenFile.Multiselect = True

            ' The lambda captures dlgOpenFile, so the selected FileNames are read when the
            ' callback runs, not when the dialog closes.
            If dlgOpenFile.ShowDialog() = DialogResult.OK Then
                m_processing_window = New frmProcessing()

                m_processing_window.Text = Lang.Get("Adding") & "..."
                m_processing_window.Description = Lang.Get("Adding") & "..."
                DisplayProcessingWindow(Sub(ss, ee)
                                            AddItems(dlgOpenFile.FileNames)
                                        End Sub)
            End If
        Catch ex As Exception
            Logger.Log.e(ex)
        End Try
    End Sub

    Private Sub OpenFolder(ByVal sender As Object, e As EventArgs)
        Try
            Dim dlgOpenFolder = New FolderBrowserDialog()
            dlgOpenFolder.Description = Lang.Get("SelectFolder")
            ' The last chosen folder is remembered in Config.ConvertSelectedFolder and preselected
            ' if it still exists.
            If System.IO.Directory.Exists(Config.ConvertSelectedFolder) Then
                dlgOpenFolder.SelectedPath = Config.ConvertSelectedFolder
            End If
            If dlgOpenFolder.ShowDialog() = DialogResult.OK Then
                Config.ConvertSelectedFolder = dlgOpenFolder.SelectedPath

                m_processing_window = New frmProcessing()

                m_processing_window.Text = Lang.Get("Searching") & "..."
                m_processing_window.Description = dlgOpenFolder.SelectedPath
                DisplayProcessingWindow(Sub(ss, ee)
                                            ' Scans the chosen folder with
                                            ' Config.GetFilesSearchPattern. The scan receives
                                            ' m_cancel_token and reports each directory it enters,
                                            ' which becomes the progress dialog's description.
                                            Dim file_list = Zenvitor.CommUtilities.Utils.GetAllFiles(dlgOpenFolder.SelectedPath,
                                                                                                       Config.GetFilesSearchPattern,
                                                                                                       m_cancel_token,
                                                                                                       Sub(currentDir)
                                                                                                           ss.Description = currentDir
                                                                                                       End Sub)
                                            AddItems(file_list.ToArray)
                                        End Sub)
            End If
        Catch ex As Exception
            Logger.Log.e(ex)
        End Try
    End Sub

    Private Sub AddItems(ByVal files() As String)
        Try
            Dim converted_list = New List(Of lvItem)
            ' A 1-based counter for the progress text. For 3 files the descriptions read "Adding:
            ' 1/3, …" through "Adding: 3/3, …".
            Dim index = 1
            For Each file As String In files
                m_processing_window.Description = String.Format("{0}: {1}/{2}, {3}", Lang.Get("Adding"), index, files.Count, file)
                Dim lvItem = New lvItem(file)
                converted_list.Add(lvItem)
                index += 1

                ' Cancellation is checked after the current file is added, so the item being
                ' processed when Cancel is pressed is still added to the list.
                If m_cancel_token.IsCancellationRequested = True Then
                    Exit For
                End If
            Next

            ' BeginInvoke queues the list update, the dialog close and the count refresh onto the
            ' thread that owns lvItems. The partial list from a cancelled run is added too.
            lvItems.BeginInvoke(Sub()
                                    If converted_list.Count > 0 Then
                                        lvItems.SuspendLayout()
                                        lvItems.Items.AddRange(converted_list.ToArray())
                                        lvItems.ResumeLayout()
                                        m_processing_window.Close()
                                        UpdateItemsCount()
                                    Else
                                        m_processing_window.Close()

                                        MsgBox(Lang.Get("NoMatchFilesFound"), MsgBoxStyle.Information, Config.AppInfo.Name)
                                    End If
                                End Sub)
        Catch ex As Exception
            Logger.Log.e(ex)
        End Try
    End Sub

    Private Sub StartConvert()
        Try
            Dim success_total = 0
            ' An inactive pro version first shows the limits window. Conversion then still runs,
            ' but its output is watermarked at 613.
            If Config.IsProVersion AndAlso Not Native.Passport.Passport.Instance.IsActive Then
                Dim BLList = New List(Of Native.Passport.Limited)
                BLList.Add(New Native.Passport.Limited(Lang.Get("Benefits3").Trim(), Lang.Get("Limits3").Trim()))
                Native.Passport.Passport.Instance.InitLimited(BLList)
                Native.Passport.Passport.Instance.ShowLimitedWindow()
            End If

            ' The output folder is created before any conversion so each file has a destination.
            Utils.CreateDirectory(Config.ConvertOutputFolder)

            m_processing_window = New frmProcessing()
            m_processing_window.Text = Lang.Get("Converting") & "..."
            m_processing_window.Description = Lang.Get("Converting") & "..."

            ' The range is 0 to the item count, and Progress is set to the 1-based index as each
            ' file starts. With 4 items it reads 1, 2, 3, 4, reaching the maximum when the last
            ' file begins.
            m_processing_window.SetProgressBarRange(0, lvItems.Items.Count)
            DisplayProcessingWindow(Sub(ss, ee)
                                        '重置状态
                                        For Each item In lvItems.Items
                                            item.Status = enumConvertedStatus.Wait
                                        Next
                                        Dim index = 1
                                        For Each item As lvItem In lvItems.Items
                                            If m_cancel_token.IsCancellationRequested Then
                                                Exit For
                                            End If
                                            item.Status = enumConvertedStatus.Converting

                                            ss.Progress = index
                                            ss.Description = String.Format("{0}: {1}/{2}, {3}", Lang.Get("Converting"), index, lvItems.Items.Count, item.FileName)

                                            Dim dstFile As String = String.Empty
                                            ' On success, dstFile holds the path of the JPEG
                                            ' written to the output folder. That is the file the
                                            ' watermark step changes.
                                            If HeicHelper.ConvertHeicToJpeg(item.FileName, Config.ConvertOutputFolder, dstFile) Then
                                                ' 2019/12/26 如果是免费的Heic转JPEG，则生成水印图像
                                                If Config.IsProVersion AndAlso Not Native.Passport.Passport.Instance.IsActive Then
                                                    HeicHelper.WatermarkImage(dstFile)
                                                End If

                                                ' success_total counts only successful conversions.
                                                ' The summary message shows this count even when the
                                                ' run was cancelled partway.
                                                success_total += 1
                                                item.Status = enumConvertedStatus.Success
                                            Else
                                                item.Status = enumConvertedStatus.Failed
                                            End If

                                            index += 1
                                        Next

                                        ' Invoke runs synchronously on the UI thread: close the
                                        ' progress window, show the summary, then open the output
                                        ' folder.
                                        Me.Invoke(Sub()
                                                      Dim tips = String.Format(Lang.Get("FinishedTips"), success_total)
                                                      ss.Close()
                                                      MsgBox(tips, MsgBoxStyle.Information, Config.AppInfo.Name)
                                                      Utils.OpenFile(Config.ConvertOutputFolder)
                                                  End Sub)
                                    End Sub)
        Catch ex As Exception
            Logger.Log.e(ex)
        End Try
    End Sub
End Class
