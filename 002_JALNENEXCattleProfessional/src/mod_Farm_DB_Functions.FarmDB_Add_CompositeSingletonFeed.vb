Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Data.SqlClient
Imports ADODB
Imports System.Globalization
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Farm_DB_Functions
#Region "Add!"

  ''' <summary>
  ''' Replaces the stored copy of one simple feed inside a composite. It deletes this pair's rows
  ''' from CompositeFeeds and CompositeFeedData1 to 4, then inserts fresh rows from newFd. The key
  ''' is the composite's Name, Source, SourceID and Mill_ID, plus the feed's four matching parts.
  ''' With Replace_Price_Info False, the WorkingPrice and Price_LastUpdateDate already saved for the
  ''' pair are read first and written back after the insert. Each statement takes effect on its own,
  ''' so an exception after the deletes leaves the pair's rows removed or only partly rewritten.
  ''' </summary>
  Public Sub FarmDB_Add_CompositeSingletonFeed(Comp As clsComposite, _
                                        newFd As clsFeed, _
                                        Optional Replace_Price_Info As Boolean = True)


    ' The composite's four key parts are read once into locals and fill the first four slots of
    ' keyParams, CFD1_Params and dataKeyParams. The CompositeFeeds INSERT instead reads Comp.Name,
    ' Comp.Source, Comp.SourceID and Comp.Mill_Id again, which gives the same text while Comp is
    ' unchanged during the call.
    Dim Comp_Name As String = Comp.Name
    ' Source is the second part of the composite key in every WHERE clause and every INSERT below.
    Dim Comp_Source As String = Comp.Source
    ' SourceID is the third key part, after Name and Source.
    Dim Comp_SID As String = Comp.SourceID
    ' Mill_ID is the fourth composite key part and the last one before the feed's own four parts.
    Dim Comp_Mill_ID As String = Comp.Mill_ID

    ' This takes Comp.DMper at the matched feed index and is inlined into the DMper column with
    ' InvariantCulture. With no match it stays 0, and 0 is stored.
    Dim Comp_DMper As Single
    ' This is the matched position in Comp.Feeds, and it is written to FdIndex. For example, a
    ' match on the third entry stores 2.
    Dim Comp_FeedIndex As Integer

    ' Price and PriceDate are filled only when Replace_Price_Info is False and a saved row exists.
    ' In every other case they keep their defaults, 0 and Nothing.
    Dim Price As Single
    ' PriceDate acts as the signal for the final UPDATE. If it is still Nothing, no saved row was
    ' found, and the INSERT's own WorkingPrice and Price_LastUpdateDate are kept.
    Dim PriceDate As String = Nothing

    ' The feed's four key parts feed GetFeedID here. They do not go into the WHERE clauses, which
    ' take fd's properties through keyParams and dataKeyParams.
    Dim Feed_Name As String = newFd.Name
    ' Source is the second feed key part, stored in FeedSource.
    Dim Feed_Source As String = newFd.Source
    ' SourceID is the third feed key part, stored in FeedSourceID.
    Dim Feed_SID As String = newFd.SourceID
    ' Mill_Id is the fourth feed key part, stored in FeedMill_ID.
    Dim Feed_Mill_ID As String = newFd.Mill_Id

    ' The loop below compares the ID that GetFeedID returns from these four parts against each
    ' Comp.FeedID entry. Name and Source are never compared directly, so a match depends on
    ' GetFeedID producing the same text the composite holds.
    Dim Feed_ID As String = GetFeedID(Feed_Name, Feed_Source, Feed_SID, Feed_Mill_ID)

    ' FeedID comparison ignores case under Option Compare Text. If Feeds is empty or no ID
    ' matches, Comp_FeedIndex and Comp_DMper stay 0, and the row is saved with FdIndex 0. That is
    ' the same index the first feed has. The Count check only skips a loop that would not run on
    ' an empty list anyway.
    If Comp.Feeds.Count > 0 Then

      ' Indices run from 0 to Count - 1 of Comp.Feeds. For three feeds with the match at index 1,
      ' Comp_FeedIndex becomes 1 and Comp_DMper becomes Comp.DMper(1).
      For i As Integer = 0 To Comp.Feeds.Count - 1
        ' Comp.FeedID and Comp.DMper are read with the same index i, so both are treated as lined
        ' up with the order of Comp.Feeds.
        If Comp.FeedID(i) = Feed_ID Then
          ' FdIndex records where the feed sits in the composite, so a change in the composite's
          ' feed order alters the stored value the next time the pair is saved.
          Comp_FeedIndex = i
          ' The DMper value is taken from the composite, not from the feed object, because the
          ' same feed can carry a different share in different composites.
          Comp_DMper = Comp.DMper(i)
          ' Exit For keeps the first match if the composite lists the same feed ID twice.
          Exit For
        End If
      Next

    End If


    ' Only a Closed connection is opened here, and this routine leaves it open on return.
    If Sim_CN.State = ConnectionState.Closed Then Sim_CN.Open()

    ' fd is the same object as newFd under another name. Every fd property below is newFd's
    ' current value when that line runs.
    Dim fd As clsFeed = newFd

    ' str is reused for the SELECT, the DELETE on CompositeFeeds, the INSERT and the final UPDATE.
    ' The Try block that writes CompositeFeeds runs whatever str holds at that point, which is the
    ' INSERT text from the branch that ran.
    Dim str As String

    ' OleDb fills ? markers by position, not by name. These eight values must stay in the same
    ' order as the WHERE clauses below: composite Name, Source, SourceID and Mill_ID, then the
    ' feed's four.
    Dim keyParams() As String = {Comp_Name, Comp_Source, Comp_SID, Comp_Mill_ID, Feed_Name, Feed_Source, Feed_SID, Feed_Mill_ID}

    ' The old price has to be read before the DELETE below removes the row. The INSERT writes
    ' fd.WorkingPrice, so the saved value would otherwise be gone.
    If Replace_Price_Info = False Then 'need to preserve any existing price information...  only impacts single feeds and not composites

      ' The SELECT has the same eight-part WHERE as the deletes and the final UPDATE. Key values
      ' go in as parameters, so a name containing a single quote needs no doubling here, unlike
      ' the string literals built in the farm and location routines.
      str = "SELECT WorkingPrice, Price_LastUpdateDate " & _
            "FROM CompositeFeeds " & _
            "WHERE CompositeName = ? AND " & _
                  "Source = ? AND " & _
                  "SourceID = ? AND " & _
                  "Mill_ID = ? AND " & _
                  "FeedName = ? AND " & _
                  "FeedSource = ? AND " & _
                  "FeedSourceID = ? AND " & _
                  "FeedMill_ID = ?"

      ' The command runs on the shared Sim_CN, which was opened just above when it was closed.
      Dim Comm As New OleDbCommand(str, Sim_CN)
      ' keyParams supplies the eight ? values in WHERE order.
      AddCompositeFeedTextParams(Comm, keyParams)
      ' FDR is declared outside the Try so it can be used after it. If ExecuteReader throws, the
      ' rethrow leaves the routine before FDR is touched.
      Dim FDR As OleDbDataReader

      ' Only the reader call is wrapped, so its error carries the localized Load Farm Error text,
      ' while the deletes below raise their own errors unchanged.
      Try
        ' The reader stays open on Sim_CN until it is closed after the two fields are read.
        FDR = Comm.ExecuteReader()
      Catch ex As Exception
        ' The caller gets only the message text, and the original exception is not attached.
        Throw New ApplicationException(RM.GetString("Load Farm Error (FarmFeeds)") & ":  " & ex.Message)
      End Try

      ' Only the first returned row is read.
      If FDR.HasRows = True Then

        ' Read moves to the first row, and Item can only be read after that. The HasRows test
        ' above guarantees this Read finds a row.
        FDR.Read()

        ' A Null WorkingPrice is kept as 0.
        If IsDBNull(FDR.Item("WorkingPrice")) = False Then
          ' CSng narrows the stored price to Single, and the later UPDATE writes it back with
          ' InvariantCulture so the decimal mark is a dot.
          Price = CSng(FDR.Item("WorkingPrice"))
        Else
          ' Price stays 0 here, yet the final UPDATE still runs, because it tests PriceDate rather
          ' than Price. A Null price in the old row is therefore written back as 0, not left Null.
          Price = 0
        End If

        ' The date is tested separately from the price, so a row with a price but no date still
        ' gets a date from the branch below.
        If IsDBNull(FDR.Item("Price_LastUpdateDate")) = False Then
          ' Dots in the saved date become slashes before To_US_Date_Format formats it again for
          ' the UPDATE literal.
          PriceDate = CStr(FDR.Item("Price_LastUpdateDate")).Replace(".", "/")
        Else
          ' With no saved date, today's date is used, so the UPDATE still has a date for its
          ' literal.
          PriceDate = Now.ToShortDateString.Replace(".", "/")
        End If

      End If

      ' Close runs whether or not a row was found, and the reader is closed before the DELETE
      ' commands run on the same connection.
      FDR.Close()

    End If


    ' Deleting every row for the key first makes a repeat save replace the pair rather than add
    ' duplicates. These deletes have no Try wrapper, so their errors reach the caller unwrapped.
    str = "DELETE FROM CompositeFeeds " & _
          "WHERE CompositeName = ? AND " & _
                "Source = ? AND " & _
                "SourceID = ? AND " & _
                "Mill_ID = ? AND " & _
                "FeedName = ? AND " & _
                "FeedSource = ? AND " & _
                "FeedSourceID = ? AND " & _
                "FeedMill_ID = ?"

    ' Each statement gets its own command object, and its parameters are added fresh, because
    ' parameters belong to the command they were added to.
    Dim delOleComm As New OleDbCommand(str, Sim_CN)
    ' The same eight keyParams values are bound again, in the same order, for this DELETE.
    AddCompositeFeedTextParams(delOleComm, keyParams)
    ' The number of rows removed is not checked, so saving a pair with no previous rows is handled
    ' the same way as replacing existing ones.
    delOleComm.ExecuteNonQuery()

    ' The four data tables use the same eight key columns as CompositeFeeds, so the same keyParams
    ' array fits each of their WHERE clauses.
    Dim str_del_CFD1 As String = "DELETE FROM CompositeFeedData1 " & _
                                  "WHERE CompositeName = ? AND " & _
                                        "Source = ? AND " & _
                                        "SourceID = ? AND " & _
                                        "Mill_ID = ? AND " & _
                                        "FeedName = ? AND " & _
                                        "FeedSource = ? AND " & _
                                        "FeedSourceID = ? AND " & _
                                        "FeedMill_ID = ?"
    ' The CompositeFeedData1 delete runs only after the CompositeFeeds delete has succeeded. If it
    ' fails, the CompositeFeeds row is already gone.
    Dim del_CFD1_OleComm As New OleDbCommand(str_del_CFD1, Sim_CN)
    AddCompositeFeedTextParams(del_CFD1_OleComm, keyParams)
    ' The result of this delete is discarded as well, so a missing CompositeFeedData1 row is not
    ' an error.
    del_CFD1_OleComm.ExecuteNonQuery()

    ' CompositeFeedData2 is cleared under the same key before its INSERT further down.
    Dim str_del_CFD2 As String = "DELETE FROM CompositeFeedData2 " & _
                                  "WHERE CompositeName = ? AND " & _
                                        "Source = ? AND " & _
                                        "SourceID = ? AND " & _
                                        "Mill_ID = ? AND " & _
                                        "FeedName = ? AND " & _
                                        "FeedSource = ? AND " & _
                                        "FeedSourceID = ? AND " & _
                                        "FeedMill_ID = ?"
    Dim del_CFD2_OleComm As New OleDbCommand(str_del_CFD2, Sim_CN)
    AddCompositeFeedTextParams(del_CFD2_OleComm, keyParams)
    ' A failure from this point on leaves CompositeFeeds and CompositeFeedData1 already emptied
    ' for the pair.
    del_CFD2_OleComm.ExecuteNonQuery()

    ' CompositeFeedData3 is cleared under the same key.
    Dim str_del_CFD3 As String = "DELETE FROM CompositeFeedData3 " & _
                                  "WHERE CompositeName = ? AND " & _
                                        "Source = ? AND " & _
                                        "SourceID = ? AND " & _
                                        "Mill_ID = ? AND " & _
                                        "FeedName = ? AND " & _
                                        "FeedSource = ? AND " & _
                                        "FeedSourceID = ? AND " & _
                                        "FeedMill_ID = ?"
    Dim del_CFD3_OleComm As New OleDbCommand(str_del_CFD3, Sim_CN)
    AddCompositeFeedTextParams(del_CFD3_OleComm, keyParams)
    ' This is the third of the four data-table deletes, with one still to go.
    del_CFD3_OleComm.ExecuteNonQuery()

    ' CompositeFeedData4 is the last table cleared. After this, no row in the five tables holds
    ' this key.
    Dim str_del_CFD4 As String = "DELETE FROM CompositeFeedData4 " & _
                                  "WHERE CompositeName = ? AND " & _
                                        "Source = ? AND " & _
                                        "SourceID = ? AND " & _
                                        "Mill_ID = ? AND " & _
                                        "FeedName = ? AND " & _
                                        "FeedSource = ? AND " & _
                                        "FeedSourceID = ? AND " & _
                                        "FeedMill_ID = ?"
    Dim del_CFD4_OleComm As New OleDbCommand(str_del_CFD4, Sim_CN)
    AddCompositeFeedTextParams(del_CFD4_OleComm, keyParams)
    ' Once this delete returns, every insert below starts from an empty key in each table.
    del_CFD4_OleComm.ExecuteNonQuery()

    ' Nothing and empty both compare equal to "" here, so either is stored as one space. Other
    ' empty texts are stored as empty strings.
    Dim FeedFileN As String = fd.FeedDataSource
    ' FeedFileN is the value bound for FeedDataSource in the CompositeFeedData1 insert. It takes
    ' the tenth position in CFD1_Params.
    If FeedFileN = "" Then FeedFileN = " "
    ' Dates go into the SQL as #...# literals in US order, not as parameters. Dots are turned into
    ' slashes so the literal keeps US separators.
    Dim L_US_Date As String = To_US_Date_Format(fd.LastUpdateDate)
    ' Replace changes the text only when the formatted date contains dots. If it already uses
    ' slashes, the literal is unchanged.
    L_US_Date = L_US_Date.Replace(".", "/")
    ' The price date is written from fd even when Replace_Price_Info is False. The final UPDATE
    ' then replaces it with the saved one, if one was found.
    Dim P_US_Date As String = To_US_Date_Format(fd.Price_LastUpdateDate)
    P_US_Date = P_US_Date.Replace(".", "/")
    ' This literal fills JALNENEX_CreateDate, the only # date that sits between the
    ' JALNENEX_SourceID and TAG_ID markers in the INSERT.
    Dim A_US_Date As String = To_US_Date_Format(fd.JALNENEX_CreateDate)
    A_US_Date = A_US_Date.Replace(".", "/")

    ' feedParams is filled in exactly one of the two branches below. Its length must equal the
    ' number of ? markers in that branch's INSERT: 19 with PWD and 18 without.
    Dim feedParams As New List(Of String)

    ' PWD appears only when a password is set. With none, the column is left out of the INSERT and
    ' the table default applies. The column list, the markers and feedParams below must change
    ' together.
    If fd.Password <> "" Then

      ' Numbers are inlined with InvariantCulture so the decimal mark is always a dot. A comma
      ' from a local culture would split one value into two and shift every later column.
      ' IsComposite is always False and Display_Formula always True for rows written here. Each ?
      ' left in VALUES takes the next value from feedParams, in order.
      str = "INSERT INTO CompositeFeeds (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, DMper, FdIndex, IsComposite, " & _
              "WorkingPrice, IndependentWorkingPrice, Display_Formula, Unlockable, LastUpdateDate, LastEditedBy, Price_LastUpdateDate, PWD, Notes, " & _
              "JALNENEX_Name, JALNENEX_SourceID, JALNENEX_CreateDate, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type, MinCompAmt, MaxCompAmt, " & _
              "LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, " & _
              "LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max, " & _
              "Selected, MinVal, MaxVal) " & _
            "VALUES (?, ?, " & _
                         "?, ?, " & _
                         "?, ?, ?, ?, " & _
                         Comp_DMper.ToString(CultureInfo.InvariantCulture) & ", " & _
                         Comp_FeedIndex.ToString(CultureInfo.InvariantCulture) & ", " & _
                         CStr(False) & ", " & _
                         fd.WorkingPrice.ToString(CultureInfo.InvariantCulture) & ", " & CStr(fd.IndependentWorkingPrice) & ", " & _
                         CStr(True) & ", " & CStr(fd.Unlockable) & ", " & _
                         "#" & L_US_Date & "#, ?, #" & P_US_Date & "#, " & _
                         "?, ?, " & _
                         "?, ?, #" & A_US_Date & "#, " & _
                         "?, " & _
                         "?, ?, " & _
                         "?, ?, " & _
                         "?, " & _
                         fd.MinCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & fd.MaxCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.LDC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & fd.LBC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.DC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & fd.RH_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.GF_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & fd.DP_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.LDC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.LDC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.LBC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.LBC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.DC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.DC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.RH_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.RH_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.GF_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.GF_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.DP_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.DP_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         CStr(Comp.OptFCs(fd.ID).Selected) & ", " & _
                         Comp.OptFCs(fd.ID).MinVal.ToString(CultureInfo.InvariantCulture) & ", " & Comp.OptFCs(fd.ID).MaxVal.ToString(CultureInfo.InvariantCulture) & ")"

      ' There are 19 values for the 19 ? markers: the 8 key parts, LastEditedBy, PWD, Notes,
      ' JALNENEX_Name, JALNENEX_SourceID, TAG_ID, Alt_ID_1 to 4, and Product_Type. A ? added above
      ' needs its value inserted at the same position here.
      feedParams.AddRange({Comp.Name, Comp.Source, _
                           Comp.SourceID, Comp.Mill_Id, _
                           fd.Name, fd.Source, fd.SourceID, fd.Mill_ID, _
                           fd.LastEditedBy, _
                           fd.Password, fd.Notes, _
                           fd.JALNENEX_Name, fd.JALNENEX_SourceID, _
                           fd.TAG_ID, _
                           fd.Alt_ID_1, fd.Alt_ID_2, _
                           fd.Alt_ID_3, fd.Alt_ID_4, _
                           fd.Product_Type})

    Else

      ' Same statement as the password branch, minus the PWD column and its marker.
      str = "INSERT INTO CompositeFeeds (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, DMper, FdIndex, IsComposite, " & _
              "WorkingPrice, IndependentWorkingPrice, Display_Formula, Unlockable, LastUpdateDate, LastEditedBy, Price_LastUpdateDate, " & _
              "Notes, JALNENEX_Name, JALNENEX_SourceID, JALNENEX_CreateDate, TAG_ID, Alt_ID_1, Alt_ID_2, Alt_ID_3, Alt_ID_4, Product_Type, " & _
              "MinCompAmt, MaxCompAmt, " & _
              "LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, " & _
              "LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max, " & _
              "Selected, MinVal, MaxVal) " & _
            "VALUES (?, ?, " & _
                         "?, ?, " & _
                         "?, ?, ?, ?, " & _
                         Comp_DMper.ToString(CultureInfo.InvariantCulture) & ", " & _
                         Comp_FeedIndex.ToString(CultureInfo.InvariantCulture) & ", " & _
                         CStr(False) & ", " & _
                         fd.WorkingPrice.ToString(CultureInfo.InvariantCulture) & ", " & CStr(fd.IndependentWorkingPrice) & ", " & _
                         CStr(True) & ", " & CStr(fd.Unlockable) & ", " & _
                         "#" & L_US_Date & "#, ?, #" & P_US_Date & "#, " & _
                         "?, " & _
                         "?, ?, #" & A_US_Date & "#, " & _
                         "?, " & _
                         "?, ?, " & _
                         "?, ?, " & _
                         "?, " & _
                         fd.MinCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & fd.MaxCompAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.LDC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & fd.LBC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.DC_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & fd.RH_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.GF_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & fd.DP_DefaultAmt.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.LDC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.LDC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.LBC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.LBC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.DC_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.DC_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.RH_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.RH_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.GF_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.GF_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         fd.DP_Opt_Min.ToString(CultureInfo.InvariantCulture) & ", " & fd.DP_Opt_Max.ToString(CultureInfo.InvariantCulture) & ", " & _
                         CStr(Comp.OptFCs(fd.ID).Selected) & ", " & _
                         Comp.OptFCs(fd.ID).MinVal.ToString(CultureInfo.InvariantCulture) & ", " & Comp.OptFCs(fd.ID).MaxVal.ToString(CultureInfo.InvariantCulture) & ")"

      ' Same order as the password branch without PWD: 18 values for 18 markers.
      feedParams.AddRange({Comp.Name, Comp.Source, _
                           Comp.SourceID, Comp.Mill_Id, _
                           fd.Name, fd.Source, fd.SourceID, fd.Mill_ID, _
                           fd.LastEditedBy, _
                           fd.Notes, _
                           fd.JALNENEX_Name, fd.JALNENEX_SourceID, _
                           fd.TAG_ID, _
                           fd.Alt_ID_1, fd.Alt_ID_2, _
                           fd.Alt_ID_3, fd.Alt_ID_4, _
                           fd.Product_Type})

    End If


    ' Only text fields are parameters here. Booleans are inlined through CStr, which gives True or
    ' False, and numbers use InvariantCulture.
    Dim str_CFD1 As String = "INSERT INTO CompositeFeedData1 (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, " & _
                              "FeedSourceID, FeedMill_ID, FeedType, VaryDM, BasePrice, Purchased, OnFarm, Available, Density, " & _
                              "FeedDataSource, Lab, LabSampleID, LabSubmissionDate) " & _
                             "VALUES (" & _
                                "?, " & _
                                "?, " & _
                                "?, " & _
                                "?, " & _
                                "?, ?, ?, ?, " & _
                                "?, " & CStr(fd.VaryDM) & ", " & _
                                fd.BasePrice.ToString(CultureInfo.InvariantCulture) & ", " & CStr(fd.Purchased) & ", " & CStr(fd.OnFarm) & ", " & CStr(fd.Available) & ", " & _
                                fd.Density.ToString(CultureInfo.InvariantCulture) & ", " & _
                                "?, " & _
                                "?, " & _
                                "?, " & _
                                "#" & To_US_Date_Format(fd.LabSubmissionDate) & "#)"

    ' There are 12 values in marker order: the 8 key parts, FeedType, FeedFileN, Lab and
    ' LabSampleID. VaryDM sits between FeedType and FeedDataSource as a literal, so it takes no
    ' slot.
    Dim CFD1_Params() As String = {Comp_Name, Comp_Source, Comp_SID, Comp_Mill_ID, _
                                   fd.Name, fd.Source, fd.SourceID, fd.Mill_Id, _
                                   fd.FeedType, FeedFileN, fd.Lab, fd.LabSampleID}

    ' Only the eight key columns are parameters; every nutrient value is inlined. The column list
    ' and the value list must be edited in step. A count mismatch makes the INSERT fail, while a
    ' swap silently stores values in the wrong columns.
    Dim str_CFD2 As String = "INSERT INTO CompositeFeedData2 (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, " & _
                              "FeedSourceID, FeedMill_ID, " & _
                              "DM, Conc, Forage, " & _
                              "CP, SP, NPN, ADIP, NDIP, NFC, " & _
                              "Acetic, Propionic, Butyric, Lactic, OtherOAs, " & _
                              "Sugar, Starch, SolFiber, ADF, NDF, peNDF, Lignin, Ash, " & _
                              "L1_RUP_1X, EE, TFA_EE, TFA_DM, Glycerol, Pigment, " & _
                              "C12_0, C14_0, C16_0, C16_1, C18_0, C18_1_Trans, C18_1_Cis, C18_2, C18_3, C18_4, DHA, EPA, DPA, OtherLipid, " & _
                              "CHO_A1_kd, CHO_A2_kd, CHO_A3_kd, CHO_A4_kd, CHO_B1_kd, CHO_B2_kd, CHO_B3_kd, CHO_C_kd, " & _
                              "Prot_A_kd, Prot_B1_kd, Prot_B2_kd, Prot_B3_kd, Prot_C_kd, " & _
                              "LipolysisRate, AdjFactor, " & _
                              "CHO_A1_ID, CHO_A2_ID, CHO_A3_ID, CHO_A4_ID, CHO_B1_ID, CHO_B2_ID, CHO_B3_ID, CHO_C_ID, " & _
                              "Prot_A_ID, Prot_B1_ID, Prot_B2_ID, Prot_B3_ID, Prot_C_ID, " & _
                              "Fat_ID, Ash_ID, " & _
                              "C12_0_ID, C14_0_ID, C16_0_ID, C16_1_ID, C18_0_ID, C18_1_Trans_ID, C18_1_Cis_ID, C18_2_ID, C18_3_ID, C18_4_ID, DHA_ID, EPA_ID, DPA_ID, OtherLipid_ID, " & _
                              "NEl_3X) " & _
                             "VALUES (" & _
                                "?, ?, ?, ?, " & _
                                "?, ?, ?, ?, " & _
                                     fd.DM.ToString(CultureInfo.InvariantCulture) & ", " & fd.Conc.ToString(CultureInfo.InvariantCulture) & ", " & fd.Forage.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.CP.ToString(CultureInfo.InvariantCulture) & ", " & fd.SP.ToString(CultureInfo.InvariantCulture) & ", " & fd.NPN.ToString(CultureInfo.InvariantCulture) & ", " & fd.ADIP.ToString(CultureInfo.InvariantCulture) & ", " & fd.NDIP.ToString(CultureInfo.InvariantCulture) & ", " & fd.NFC.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Acetic.ToString(CultureInfo.InvariantCulture) & ", " & fd.Propionic.ToString(CultureInfo.InvariantCulture) & ", " & fd.Butyric.ToString(CultureInfo.InvariantCulture) & ", " & fd.Lactic.ToString(CultureInfo.InvariantCulture) & ", " & fd.OtherOas.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Sugar.ToString(CultureInfo.InvariantCulture) & ", " & fd.Starch.ToString(CultureInfo.InvariantCulture) & ", " & fd.SolFiber.ToString(CultureInfo.InvariantCulture) & ", " & fd.ADF.ToString(CultureInfo.InvariantCulture) & ", " & fd.NDF.ToString(CultureInfo.InvariantCulture) & ", " & fd.peNDF.ToString(CultureInfo.InvariantCulture) & ", " & fd.Lignin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Ash.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.L1_RUP_1X.ToString(CultureInfo.InvariantCulture) & ", " & fd.EE.ToString(CultureInfo.InvariantCulture) & ", " & fd.TFA_EE.ToString(CultureInfo.InvariantCulture) & ", " & fd.TFA_DM.ToString(CultureInfo.InvariantCulture) & ", " & fd.Glycerol.ToString(CultureInfo.InvariantCulture) & ", " & fd.Pigment.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.C12_0.ToString(CultureInfo.InvariantCulture) & ", " & fd.C14_0.ToString(CultureInfo.InvariantCulture) & ", " & fd.C16_0.ToString(CultureInfo.InvariantCulture) & ", " & fd.C16_1.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_0.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_1_Trans.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_1_Cis.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_2.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_3.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_4.ToString(CultureInfo.InvariantCulture) & ", " & fd.DHA.ToString(CultureInfo.InvariantCulture) & ", " & fd.EPA.ToString(CultureInfo.InvariantCulture) & ", " & fd.DPA.ToString(CultureInfo.InvariantCulture) & ", " & fd.OtherLipid.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.CHO_A1_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_A2_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_A3_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_A4_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_B3_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_C_kd.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Prot_A_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.Prot_B1_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.Prot_B2_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.Prot_B3_kd.ToString(CultureInfo.InvariantCulture) & ", " & fd.Prot_C_kd.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.LipolysisRate.ToString(CultureInfo.InvariantCulture) & ", " & fd.AdjFactor.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.CHO_A1_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_A2_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_A3_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_A4_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_B1_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_B2_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_B3_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.CHO_C_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Prot_A_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.Prot_B1_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.Prot_B2_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.Prot_B3_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.Prot_C_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Fat_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.Ash_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.C12_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.C14_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.C16_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.C16_1_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_0_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_1_Trans_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_1_Cis_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_2_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_3_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.C18_4_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.DHA_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.EPA_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.DPA_ID.ToString(CultureInfo.InvariantCulture) & ", " & fd.OtherLipid_ID.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.NEl_3X.ToString(CultureInfo.InvariantCulture) & ")"


    ' Same layout as CompositeFeedData2: eight key markers, then inlined values whose order must
    ' match the column list exactly.
    Dim str_CFD3 As String = "INSERT INTO CompositeFeedData3 (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, " & _
                               "FeedSourceID, FeedMill_ID, " & _
                               "Ca, P, Mg, K, S, Na, Cl, Fe, Zn, Cu, Mn, Se, Co, I, " & _
                               "VitA, VitD, VitE, " & _
                               "Met, Lys, Arg, Thr, Leu, Ile, Val, His, Phe, Trp, Leucine, Isoleucine, Valine, " & _
                               "Ca_BioAvail, P_BioAvail, Mg_BioAvail, K_BioAvail, S_BioAvail, Na_BioAvail, Cl_BioAvail, " & _
                               "Fe_BioAvail, Zn_BioAvail, Cu_BioAvail, Mn_BioAvail, Se_BioAvail, Co_BioAvail, I_BioAvail, " & _
                               "VitA_BioAvail, VitD_BioAvail, VitE_BioAvail, " & _
                               "Monensin, Lasalocid, Decoquinate, Yeast, Beta_Agonist, " & _
                               "Virginiamycin, Aureomycin, Chlortetracycline, Oxytetracycline, " & _
                               "Salinomycin, Zinc_Bacitracin, Niacin, " & _
                               "Biotin, Choline, Chromium, Org_Chromium, Org_Zinc, Org_Copper, Org_Manganese, Org_Selenium, Org_Cobalt, Enzymes, " & _
                               "Toxin_Binders, Flavor, Inputted_DCAD1, Inputted_DCAD2) " & _
                             "VALUES (?, ?, ?, ?, " & _
                                "?, ?, ?, ?, " & _
                                         fd.Ca.ToString(CultureInfo.InvariantCulture) & ", " & fd.P.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Mg.ToString(CultureInfo.InvariantCulture) & ", " & fd.K.ToString(CultureInfo.InvariantCulture) & ", " & fd.S.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Na.ToString(CultureInfo.InvariantCulture) & ", " & fd.Cl.ToString(CultureInfo.InvariantCulture) & ", " & fd.Fe.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Zn.ToString(CultureInfo.InvariantCulture) & ", " & fd.Cu.ToString(CultureInfo.InvariantCulture) & ", " & fd.Mn.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Se.ToString(CultureInfo.InvariantCulture) & ", " & fd.Co.ToString(CultureInfo.InvariantCulture) & ", " & fd.I.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.VitA.ToString(CultureInfo.InvariantCulture) & ", " & fd.VitD.ToString(CultureInfo.InvariantCulture) & ", " & fd.VitE.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Met.ToString(CultureInfo.InvariantCulture) & ", " & fd.Lys.ToString(CultureInfo.InvariantCulture) & ", " & fd.Arg.ToString(CultureInfo.InvariantCulture) & ", " & fd.Thr.ToString(CultureInfo.InvariantCulture) & ", " & fd.Leu.ToString(CultureInfo.InvariantCulture) & ", " & fd.Ile.ToString(CultureInfo.InvariantCulture) & ", " & fd.Val.ToString(CultureInfo.InvariantCulture) & ", " & fd.His.ToString(CultureInfo.InvariantCulture) & ", " & fd.Phe.ToString(CultureInfo.InvariantCulture) & ", " & fd.Trp.ToString(CultureInfo.InvariantCulture) & ", " & fd.Leucine.ToString(CultureInfo.InvariantCulture) & ", " & fd.Isoleucine.ToString(CultureInfo.InvariantCulture) & ", " & fd.Valine.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Ca_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.P_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.Mg_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.K_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.S_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.Na_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.Cl_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Fe_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.Zn_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.Cu_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.Mn_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.Se_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.Co_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.I_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.VitA_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.VitD_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & fd.VitE_BioAvail.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Monensin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Lasalocid.ToString(CultureInfo.InvariantCulture) & ", " & fd.Decoquinate.ToString(CultureInfo.InvariantCulture) & ", " & fd.Yeast.ToString(CultureInfo.InvariantCulture) & ", " & fd.Beta_Agonist.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Virginiamycin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Aureomycin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Chlortetracycline.ToString(CultureInfo.InvariantCulture) & ", " & fd.Oxytetracycline.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Salinomycin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Zinc_Bacitracin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Niacin.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Biotin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Choline.ToString(CultureInfo.InvariantCulture) & ", " & fd.Chromium.ToString(CultureInfo.InvariantCulture) & ", " & fd.Org_Chromium.ToString(CultureInfo.InvariantCulture) & ", " & fd.Org_Zinc.ToString(CultureInfo.InvariantCulture) & ", " & fd.Org_Copper.ToString(CultureInfo.InvariantCulture) & ", " & fd.Org_Manganese.ToString(CultureInfo.InvariantCulture) & ", " & fd.Org_Selenium.ToString(CultureInfo.InvariantCulture) & ", " & fd.Org_Cobalt.ToString(CultureInfo.InvariantCulture) & ", " & fd.Enzymes.ToString(CultureInfo.InvariantCulture) & ", " & _
                                         fd.Toxin_Binders.ToString(CultureInfo.InvariantCulture) & ", " & fd.Flavor.ToString(CultureInfo.InvariantCulture) & "," & fd.Inputted_DCAD1.ToString(CultureInfo.InvariantCulture) & ", " & fd.Inputted_DCAD2.ToString(CultureInfo.InvariantCulture) & ")"

    ' The RUP column takes fd.Inputted_RUP. As in the other data tables, only the eight key
    ' columns are markers.
    Dim str_CFD4 As String = "INSERT INTO CompositeFeedData4 (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, " & _
                               "FeedSourceID, FeedMill_ID, " & _
                               "RUP, Urea, Vegetable_Fat, Animal_Protein, Inputted_NEg, Inputted_NEm, Inputted_TDN, " & _
                               "Salt, Organic_Fe, Carotene, Beta_Carotene, " & _
                               "Thiamine, Amprolium, Bambermycin, Fenbendazole, MGA, " & _
                               "Neomycin_Base, Rabon, Rumatel, Tylosin, Tilmicosin, " & _
                               "EDDI, Altosid, Clarifly, Zilpaterol, Natural_Vit_E, TSI, Gosypol, Molybdenum, " & _
                               "Aflatoxin_B1, Aflatoxin_B2, Aflatoxin_G1, Aflatoxin_G2, Vomitoxin, " & _
                               "DON_3_Acetyl, DON_15_Acetyl, Zearalenone, Ochratoxin, T2, " & _
                               "Fumonisin_B1, Fumonisin_B2, Fumonisin_B3, Mold, Ergot, Slaframine, Patulin, Citrinin, P_Avail, " & _
                               "uNDF, dNDF_x, dStarch2, dStarch7, dNDF_In_Vitro_Hours, uNDF_For_CHO_C, " & _
                               "dNDF_12HR, dNDF_30HR, dNDF_72HR, dNDF_120HR, dNDF_240HR, " & _
                               "Use_UN_Ross, RUN_Ross, IUN_Ross, CP_NPN, BMD, Sulfamethazine, Laidlomycin, Poloxalene, Ractopamine, Menadione, Vit_C, Riboflavin, PantothenicAcid, Pyridoxine, FolicAcid, Vit_B12, " & _
                               "Calibrate_Starch, Calibrate_Fiber, GPN, FPN) " & _
                              "VALUES (?, ?, ?, ?, " & _
                                "?, ?, ?, ?, " & _
                                fd.Inputted_RUP.ToString(CultureInfo.InvariantCulture) & ", " & fd.Urea.ToString(CultureInfo.InvariantCulture) & ", " & fd.Vegetable_Fat.ToString(CultureInfo.InvariantCulture) & ", " & fd.Animal_Protein.ToString(CultureInfo.InvariantCulture) & ", " & fd.Inputted_NEg.ToString(CultureInfo.InvariantCulture) & ", " & fd.Inputted_NEm.ToString(CultureInfo.InvariantCulture) & ", " & fd.Inputted_TDN.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Salt.ToString(CultureInfo.InvariantCulture) & ", " & fd.Organic_Fe.ToString(CultureInfo.InvariantCulture) & ", " & fd.Carotene.ToString(CultureInfo.InvariantCulture) & ", " & fd.Beta_Carotene.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Thiamine.ToString(CultureInfo.InvariantCulture) & ", " & fd.Amprolium.ToString(CultureInfo.InvariantCulture) & ", " & fd.Bambermycin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Fenbendazole.ToString(CultureInfo.InvariantCulture) & ", " & fd.MGA.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Neomycin_Base.ToString(CultureInfo.InvariantCulture) & ", " & fd.Rabon.ToString(CultureInfo.InvariantCulture) & ", " & fd.Rumatel.ToString(CultureInfo.InvariantCulture) & ", " & fd.Tylosin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Tilmicosin.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.EDDI.ToString(CultureInfo.InvariantCulture) & ", " & fd.Altosid.ToString(CultureInfo.InvariantCulture) & ", " & fd.Clarifly.ToString(CultureInfo.InvariantCulture) & ", " & fd.Zilpaterol.ToString(CultureInfo.InvariantCulture) & ", " & fd.Natural_Vit_E.ToString(CultureInfo.InvariantCulture) & ", " & fd.TSI.ToString(CultureInfo.InvariantCulture) & ", " & fd.Gosypol.ToString(CultureInfo.InvariantCulture) & ", " & fd.Molybdenum.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Aflatoxin_B1.ToString(CultureInfo.InvariantCulture) & ", " & fd.Aflatoxin_B2.ToString(CultureInfo.InvariantCulture) & ", " & fd.Aflatoxin_G1.ToString(CultureInfo.InvariantCulture) & ", " & fd.Aflatoxin_G2.ToString(CultureInfo.InvariantCulture) & ", " & fd.Vomitoxin.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.DON_3_Acetyl.ToString(CultureInfo.InvariantCulture) & ", " & fd.DON_15_Acetyl.ToString(CultureInfo.InvariantCulture) & ", " & fd.Zearalenone.ToString(CultureInfo.InvariantCulture) & ", " & fd.Ochratoxin.ToString(CultureInfo.InvariantCulture) & ", " & fd.T2.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Fumonisin_B1.ToString(CultureInfo.InvariantCulture) & ", " & fd.Fumonisin_B2.ToString(CultureInfo.InvariantCulture) & ", " & fd.Fumonisin_B3.ToString(CultureInfo.InvariantCulture) & ", " & fd.Mold.ToString(CultureInfo.InvariantCulture) & ", " & fd.Ergot.ToString(CultureInfo.InvariantCulture) & ", " & fd.Slaframine.ToString(CultureInfo.InvariantCulture) & ", " & fd.Patulin.ToString(CultureInfo.InvariantCulture) & ", " & fd.Citrinin.ToString(CultureInfo.InvariantCulture) & ", " & fd.P_Avail.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.uNDF.ToString(CultureInfo.InvariantCulture) & ", " & fd.dNDF_x.ToString(CultureInfo.InvariantCulture) & ", " & fd.dStarch2.ToString(CultureInfo.InvariantCulture) & ", " & fd.dStarch7.ToString(CultureInfo.InvariantCulture) & ", " & fd.dNDF_In_Vitro_Hours.ToString(CultureInfo.InvariantCulture) & ", " & fd.uNDF_For_CHO_C.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.dNDF_12HR.ToString(CultureInfo.InvariantCulture) & ", " & fd.dNDF_30HR.ToString(CultureInfo.InvariantCulture) & ", " & fd.dNDF_72HR.ToString(CultureInfo.InvariantCulture) & ", " & fd.dNDF_120HR.ToString(CultureInfo.InvariantCulture) & ", " & fd.dNDF_240HR.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Use_UN_Ross.ToString(CultureInfo.InvariantCulture) & ", " & fd.RUN_Ross.ToString(CultureInfo.InvariantCulture) & ", " & fd.IUN_Ross.ToString(CultureInfo.InvariantCulture) & ", " & fd.CP_NPN.ToString(CultureInfo.InvariantCulture) & ", " & fd.BMD.ToString(CultureInfo.InvariantCulture) & ", " & fd.Sulfamethazine.ToString(CultureInfo.InvariantCulture) & ", " & fd.Laidlomycin.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Poloxalene.ToString(CultureInfo.InvariantCulture) & ", " & fd.Ractopamine.ToString(CultureInfo.InvariantCulture) & ", " & fd.Menadione.ToString(CultureInfo.InvariantCulture) & ", " & fd.Vit_C.ToString(CultureInfo.InvariantCulture) & ", " & fd.Riboflavin.ToString(CultureInfo.InvariantCulture) & ", " & fd.PantothenicAcid.ToString(CultureInfo.InvariantCulture) & ", " & fd.Pyridoxine.ToString(CultureInfo.InvariantCulture) & ", " & fd.FolicAcid.ToString(CultureInfo.InvariantCulture) & ", " & fd.Vit_B12.ToString(CultureInfo.InvariantCulture) & ", " & _
                                     fd.Calibrate_Starch.ToString(CultureInfo.InvariantCulture) & ", " & fd.Calibrate_Fiber.ToString(CultureInfo.InvariantCulture) & ", " & fd.GPN.ToString(CultureInfo.InvariantCulture) & ", " & fd.FPN.ToString(CultureInfo.InvariantCulture) & ")"

    ' These are the key values for the CompositeFeedData2 to 4 inserts, whose only markers are the
    ' eight key columns. The feed parts come from fd, which is the same object as newFd, so they
    ' match those in keyParams.
    Dim dataKeyParams() As String = {Comp_Name, Comp_Source, Comp_SID, Comp_Mill_ID, _
                                     fd.Name, fd.Source, fd.SourceID, fd.Mill_ID}

    ' CompositeFeeds is written first, then the four data tables. A failure in any block stops the
    ' rest and leaves the earlier inserts in place.
    Try
      ' str holds the CompositeFeeds INSERT from whichever password branch ran, because nothing
      ' reassigns it between that branch and here.
      Dim comm As New OleDbCommand(str, Sim_CN)
      ' ToArray turns the list into the array the ParamArray takes, keeping the AddRange order
      ' that lines the values up with the markers.
      AddCompositeFeedTextParams(comm, feedParams.ToArray())
      ' This is the first write after the deletes. If it fails, the pair has no rows in any of the
      ' five tables.
      comm.ExecuteNonQuery()
      comm.Dispose()
    Catch ex As Exception
      ' The error is rethrown as ApplicationException carrying only the message.
      Throw New ApplicationException("Error: " & ex.Message)
    End Try

    ' The CompositeFeedData1 insert uses its own twelve-value array, because four of its markers
    ' come after the key: FeedType, FeedDataSource, Lab and LabSampleID.
    Try
      Dim comm_CFD1 As New OleDbCommand(str_CFD1, Sim_CN)
      ' CFD1_Params carries twelve values for twelve markers. Adding a text column to this INSERT
      ' needs a new marker and a value at the matching position.
      AddCompositeFeedTextParams(comm_CFD1, CFD1_Params)
      ' If this fails, the CompositeFeeds row stays inserted with no matching data rows.
      comm_CFD1.ExecuteNonQuery()
      comm_CFD1.Dispose()
    Catch ex As Exception
      Throw New ApplicationException("Error: " & ex.Message)
    End Try

    ' CompositeFeedData2 holds the nutrient columns, and only its eight key markers take
    ' parameters.
    Try
      Dim comm_CFD2 As New OleDbCommand(str_CFD2, Sim_CN)
      ' dataKeyParams has exactly eight values, which matches the eight markers in this INSERT.
      AddCompositeFeedTextParams(comm_CFD2, dataKeyParams)
      ' A value that cannot be parsed in the inlined list fails here and leaves CompositeFeeds and
      ' CompositeFeedData1 written.
      comm_CFD2.ExecuteNonQuery()
      comm_CFD2.Dispose()
    Catch ex As Exception
      Throw New ApplicationException("Error: " & ex.Message)
    End Try

    ' CompositeFeedData3 holds mineral, vitamin, amino acid and additive columns, written with the
    ' same eight-key parameter set.
    Try
      Dim comm_CFD3 As New OleDbCommand(str_CFD3, Sim_CN)
      ' The same dataKeyParams array is reused, because all three data-table inserts put the key
      ' in the same first eight columns.
      AddCompositeFeedTextParams(comm_CFD3, dataKeyParams)
      comm_CFD3.ExecuteNonQuery()
      comm_CFD3.Dispose()
    Catch ex As Exception
      ' This message prefix comes from RM.GetString("Error"), so its text depends on the resource
      ' lookup, while the earlier blocks use the fixed word Error.
      Throw New ApplicationException(RM.GetString("Error") & ": " & ex.Message)
    End Try

    ' CompositeFeedData4 is the last table written. Only when this succeeds does the pair have a
    ' row in each of the five tables.
    Try
      Dim comm_CFD4 As New OleDbCommand(str_CFD4, Sim_CN)
      ' dataKeyParams is bound a third time, and the remaining values in this statement are
      ' inlined.
      AddCompositeFeedTextParams(comm_CFD4, dataKeyParams)
      comm_CFD4.ExecuteNonQuery()
      comm_CFD4.Dispose()
    Catch ex As Exception
      ' This message prefix is also localized through RM, like the CompositeFeedData3 block.
      Throw New ApplicationException(RM.GetString("Error") & ": " & ex.Message)
    End Try

    ' This has to run after the INSERT, so that the price read earlier overwrites the
    ' fd.WorkingPrice and fd.Price_LastUpdateDate just written.
    If Replace_Price_Info = False AndAlso PriceDate IsNot Nothing Then
      ' PriceDate here is text: either the saved date with dots turned to slashes, or today's
      ' short date. It is passed to To_US_Date_Format to get the #-literal order. Price is inlined
      ' with InvariantCulture.
      str = "UPDATE CompositeFeeds SET " & _
             "WorkingPrice = " & Price.ToString(CultureInfo.InvariantCulture) & ", " & _
             "Price_LastUpdateDate = #" & To_US_Date_Format(PriceDate) & "# " & _
            "WHERE CompositeName = ? AND " & _
                   "Source = ? AND " & _
                   "SourceID = ? AND " & _
                   "Mill_ID = ? AND " & _
                   "FeedName = ? AND " & _
                   "FeedSource = ? AND " & _
                   "FeedSourceID = ? AND " & _
                   "FeedMill_ID = ?"

      ' The deletes removed every row for this key before the single INSERT, so this UPDATE only
      ' changes the row just written.
      Dim update_OleComm As New OleDbCommand(str, Sim_CN)
      ' keyParams is still the array built at the start, and its values match the key the INSERT
      ' wrote.
      AddCompositeFeedTextParams(update_OleComm, keyParams)
      ' This statement is not wrapped, so an error here reaches the caller unwrapped, after all
      ' five inserts have already been kept.
      update_OleComm.ExecuteNonQuery()

    End If

    ' Clearing these locals does not affect the caller's newFd.
    fd = Nothing
    ' Only this local reference is cleared. The other command variables are left as they are, and
    ' nothing here touches the database.
    delOleComm = Nothing

  End Sub

  ''' <summary>
  ''' Adds one text parameter per value, in the order given, which is the order OleDb fills ?
  ''' markers. The "?" name plays no part in matching. A Nothing value becomes an empty string, so
  ''' no marker is left without a value and those columns get "" rather than Null.
  ''' </summary>
  Private Sub AddCompositeFeedTextParams(cmd As OleDbCommand, ParamArray values() As String)
    ' One parameter is added per array element. An empty array adds none, which leaves any ?
    ' marker in the command without a value.
    For Each v As String In values
      ' AddWithValue infers the parameter type from the String value. The "?" name is repeated on
      ' every parameter, which is harmless because OleDb matches markers by position.
      cmd.Parameters.AddWithValue("?", If(v, ""))
    Next
  End Sub

#End Region

End Module
