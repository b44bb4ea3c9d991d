Imports System.Windows.Forms
Imports JALNENEX.Cattle.Professional.My

''' <summary>
''' The downloads, the amino acid conversion tool and the feed price reconcile, run against a
''' server folder on this machine (JALNENEX_SERVER_FOLDER) that the tests fill with copies of the
''' shipped feed library and a price file.
''' </summary>
Public Class DownloadTests

    Private Shared ReadOnly Shipped As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Feedbanks", "JALNENEX Feeds.jalnenex_feedbank")

    ''' <summary>Runs Body with a new, empty server folder served; the setting is cleared after.</summary>
    Private Shared Sub Served(Body As Action(Of String))
        ' A new folder for each call, named by a GUID without dashes, so no test is served files
        ' that an earlier run left behind.
        Dim Folder = IO.Path.Combine(DataFolder, "Server " & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        ' The download code finds its server folder through this process environment variable, so
        ' it reads from Folder while Body runs.
        Environment.SetEnvironmentVariable("JALNENEX_SERVER_FOLDER", Folder)
        Try
            Body(Folder)
        Finally
            ' Clearing the variable in Finally, even when an assertion in Body throws, keeps later
            ' tests in the same process from being served from this folder.
            Environment.SetEnvironmentVariable("JALNENEX_SERVER_FOLDER", Nothing)
        End Try
    End Sub

    ''' <summary>Puts a copy of the shipped feed library into the server folder as Bucket/Key.</summary>
    Private Shared Sub Put(Folder As String, Bucket As String, Key As String)
        ' Bucket becomes the first folder under the served root and Key may add subfolders; for
        ' example, Bucket "Shared" and Key "X.jalnenex_feedbank" give
        ' Folder\Shared\X.jalnenex_feedbank. File.Copy does not create folders, so the target's
        ' folder is made first, and overwrite lets the same key be put twice.
        Dim Target = IO.Path.Combine(Folder, Bucket, Key)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Target))
        IO.File.Copy(Shipped, Target, True)
    End Sub

    <Fact>
    Public Sub Help_Downloads_fetches_a_served_feedbank_that_then_is_in_the_feedbank_list()
        ProgramStart.Start()
        Served(Sub(Folder)
                   Put(Folder, "cdn.downloads.example", "Feedbanks/JALNENEX Commercial.jalnenex_feedbank")
                   Try
                       ' With_Modals runs the menu handler and passes each form it shows to the
                       ' callback, which works the downloads form and ends on the message that
                       ' follows it.
                       With_Modals(Sub() Run(MainForm, "mnuBtnJALNENEXDownloads_Click", Nothing, EventArgs.Empty),
                                   Function(F)
                                       Dim D = TryCast(F, frmJALNENEX_Downloads)
                                       If D Is Nothing Then
                                           ' The message that ends the download also ends this try.
                                           Dim Open = Application.OpenForms.OfType(Of frmJALNENEX_Downloads).Single
                                           ' BeginInvoke queues the close on the form's own thread
                                           ' rather than closing it inside this callback. Single
                                           ' throws unless exactly one downloads form is open.
                                           Open.BeginInvoke(Sub() Open.Close())
                                           Return False
                                       End If
                                       ' The list holds localized display names, so the item is
                                       ' looked up through the resource manager.
                                       D.lstDownloads.SelectedItem = RM.GetString("JALNENEX Commercial Feeds Feedbank")
                                       D.btnDownload.PerformClick()
                                       Return True
                                   End Function)
                       ' The downloaded feedbank must be listed under its file name without the
                       ' extension.
                       Assert.Contains("JALNENEX Commercial", Get_Feedbanks_List())
                   Finally
                       ' The file, its active-feedbank entry and the reloaded active list are put
                       ' back, so later tests see only the shipped library.
                       IO.File.Delete(IO.Path.Combine(Feedbanks_Folder_Path, "JALNENEX Commercial.jalnenex_feedbank"))
                       MySettings.Default.ActiveFeedbanks.Remove("JALNENEX Commercial")
                       Get_Active_Feedbanks()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub AA_conversion_tool_opens_on_the_served_feedbank_and_Continue_brings_its_values_into_the_farm_feed()
        New_Farm("AA Farm")
        Dim Org = CType(Get_Feed_From_Feedbank(Shipped, Feedbanks_PWD, "Corn Silage", "JALNENEX", "JAL001", "JALNENEX"), clsFeed)
        ' A feed the tool shows (an unlockable one), its methionine set apart from the library's.
        Dim Mine As New clsFeed(Org, "My Silage", UserID, Org.SourceID, Org.Mill_ID)
        Mine.Unlockable = True
        Mine.Met = Org.Met + 1
        ' The returned ID keys the farm feed whose methionine is checked once the tool has run.
        Dim ID = Action__Transfer_Feed_To_Farm(Mine, Action_Caller.Farm_Feeds_Screen, False, True)
        Show_Farm_Feeds_Screen()

        ' Offline the tool ends in a message.
        Assert.Equal(New String() {RM.GetString("Amino Acid Conversion Tool")}, With_Modals(Sub() Run(Farm_Feeds_Screen, "tbtnAA_Conversion_Tool_Click", Nothing, EventArgs.Empty)).ToArray)

        Served(Sub(Folder)
                   ' The update check reads the date from one bucket, the download fetches from the other.
                   Put(Folder, "files.vendor.example", "Feedbanks/AA Conversion.jalnenex_feedbank")
                   Put(Folder, "cdn.downloads.example", "Feedbanks/AA Conversion.jalnenex_feedbank")
                   ' Both buckets now hold the file, so the update check and the download each
                   ' find it.
                   With_Modals(Sub() Run(Farm_Feeds_Screen, "tbtnAA_Conversion_Tool_Click", Nothing, EventArgs.Empty),
                               Function(F)
                                   Dim T = TryCast(F, frmAminoAcidConversion_v_6_5)
                                   If T Is Nothing Then Return False
                                   ' Search runs through its handler, then the acknowledgement is
                                   ' checked and Continue clicked, in the order a user would.
                                   Run(T, "btnSearch_Click", Nothing, EventArgs.Empty)
                                   T.chkAcknowledgement.Checked = True
                                   T.btnContinue.PerformClick()
                                   Return True
                               End Function)
               End Sub)
        ' The farm feed's methionine is back at the library's Org.Met rather than the Org.Met + 1
        ' it was given.
        Assert.Equal(Org.Met, FarmDB_Get_Singleton_Feed(Farm(ID), Nothing).Met, 3)
        Close_Screen(Farm_Feeds_Screen)
    End Sub

    <Fact>
    Public Sub Reconcile_farm_feed_prices_reads_the_price_file_the_FTP_server_serves()
        New_Farm("Price Farm")
        ' A locked feed keeps its library source and price date, as company-priced feeds do.
        Dim Fd = CType(Get_Feed_From_Feedbank(Shipped, Feedbanks_PWD, "Corn Grain Ground", "JALNENEX", "JAL004", "JALNENEX"), clsFeed)
        Fd.Unlockable = False
        Dim ID = Action__Transfer_Feed_To_Farm(Fd, Action_Caller.Farm_Feeds_Screen, False, True)
        ' The FTP server as the settings screen names it.
        Dim S As New frmSet_FTP_Server_Info("Feed Pricing")
        S.Show()
        S.txtServerAddress.Text = "ftp.prices.example"
        S.txtDirectory.Text = "Prices"
        S.txtUserName.Text = "buyer"
        S.txtPassword.Text = "secret"
        S.txtFiles.Text = "prices.csv"
        S.btnSave.PerformClick()

        ' The connection flag is kept so the Finally below can restore it for other tests.
        Dim Present = Internet_Connection_Present
        Served(Sub(Folder)
                   IO.Directory.CreateDirectory(IO.Path.Combine(Folder, "Prices"))
                   ' A single price line gives name, source, source ID, mill ID and price; the
                   ' first four match the locked feed moved to the farm above.
                   IO.File.WriteAllText(IO.Path.Combine(Folder, "Prices", "prices.csv"), "Corn Grain Ground,JALNENEX,JAL004,JALNENEX,234.5" & vbLf)
                   ' As Main finds it on a connected machine.
                   Internet_Connection_Present = True
                   Try
                       ' With_Modals returns the texts of the messages shown; the reconcile must
                       ' ask whether to download the new pricing file.
                       Assert.Contains(RM.GetString("Download New Feed Pricing File?"), With_Modals(Sub() Run(MainForm, "mnuBtnReconcileFarmFeedPrices_Click", Nothing, EventArgs.Empty)))
                   Finally
                       Internet_Connection_Present = Present
                   End Try
               End Sub)
        ' The locked farm feed takes the file's price of 234.5 as its working price.
        Assert.Equal(234.5, Farm(ID).WorkingPrice, 2)
    End Sub

    <Fact>
    Public Sub A_price_check_run_before_it_is_due_leaves_the_last_check_date()
        ProgramStart.Start()
        Dim S = MySettings.Default
        Dim Present = Internet_Connection_Present
        With S
            .FPs_Server_Address = "ftp.prices.example"
            .FPs_User_Name = "buyer"
            .FPs_File_Name = "prices.csv"
            .FPs_Check_Num_Days = 7
            ' The last check was three days ago and checks run every seven days, so no check is
            ' due yet.
            .FPs_Last_Date_Checked = Today.AddDays(-3)
        End With
        Internet_Connection_Present = True
        Try
            ' Checked 3 days ago, every 7 days: the check is due in 4 days, not 7 from today.
            Check_For_Pricing_File_Updates(False)
            ' An unchanged date shows that the check was skipped.
            Assert.Equal(Today.AddDays(-3), S.FPs_Last_Date_Checked)
        Finally
            Internet_Connection_Present = Present
            ' The server address is cleared so no later test sees a pricing server configured.
            S.FPs_Server_Address = ""
        End Try
    End Sub

    <Fact>
    Public Sub A_saved_price_list_that_does_not_read_back_can_be_saved_over()
        ProgramStart.Start()
        MySettings.Default.FPs_File_Name = "prices.csv"
        ' The current price list is kept so the Finally restores it whatever the assertions do.
        Dim Kept = Company_Feed_Prices
        IO.Directory.CreateDirectory(Reconcile_Files_Folder_Path)
        ' Plain text written where the saved price list is read from, so loading it fails.
        IO.File.WriteAllText(Reconcile_Files_Folder_Path & "\prices.bin", "not a price list")
        Try
            ' ThrowsAny accepts an exception of any type.
            Assert.ThrowsAny(Of Exception)(Sub() Load_Feed_Prices_File())
            ' The next price file processed is saved in its place.
            Save_Feed_Prices_File(New clsFeedPrices(Today, New DateTime(3000, 1, 1)))
            Load_Feed_Prices_File()
            ' The reloaded list carries the date just saved, so the unreadable file was replaced.
            Assert.Equal(Today, Company_Feed_Prices.Prices_Date)
        Finally
            Company_Feed_Prices = Kept
        End Try
    End Sub

    <Fact>
    Public Sub CPM_import_screen_AA_tool_offline_ends_in_a_message()
        New_Farm("CPM AA Farm")
        Dim F As frmImportCPMFile = Nothing
        ' The form is built and shown inside With_Modals so that any message it raises on opening
        ' is caught.
        With_Modals(Sub()
                        F = New frmImportCPMFile
                        F.Show()
                    End Sub)
        ' Offline, the exit-with-tool button ends in a single message titled with the tool's name.
        Assert.Equal(New String() {RM.GetString("Amino Acid Conversion Tool")}, With_Modals(Sub() F.btnExit_with_AA_ConversionTool.PerformClick()).ToArray)
        With_Modals(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub Reconcile_Feedbanks_makes_a_feedbank_fetched_for_the_first_time_active()
        ProgramStart.Start()
        With MySettings.Default
            .Feedbanks_Server_Address = "ftp.feedbanks.example"
            .Feedbanks_Directory = "Shared"
            .Feedbanks_User_Name = "buyer"
            ' The server list names one feedbank, and its directory matches the bucket that Put
            ' fills below.
            .Feedbanks_FTP_List = "JALNENEX Company"
        End With
        Dim Present = Internet_Connection_Present
        Served(Sub(Folder)
                   Put(Folder, "Shared", "JALNENEX Company.jalnenex_feedbank")
                   Internet_Connection_Present = True
                   Try
                       With_Modals(Sub() Run(MainForm, "mnuBtnReconcileFeedbanks_Click", Nothing, EventArgs.Empty))
                       ' A feedbank fetched for the first time must appear in the feedbank list
                       ' after the reconcile.
                       Assert.Contains("JALNENEX Company", Get_Feedbanks_List())
                   Finally
                       Internet_Connection_Present = Present
                       ' The server address, the fetched file and its active entry are undone, and
                       ' the active list is reloaded.
                       MySettings.Default.Feedbanks_Server_Address = ""
                       IO.File.Delete(IO.Path.Combine(Feedbanks_Folder_Path, "JALNENEX Company.jalnenex_feedbank"))
                       MySettings.Default.ActiveFeedbanks.Remove("JALNENEX Company")
                       Get_Active_Feedbanks()
                   End Try
               End Sub)
    End Sub

End Class
