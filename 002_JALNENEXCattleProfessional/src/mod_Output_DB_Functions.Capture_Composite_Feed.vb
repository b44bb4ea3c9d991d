' Writes the ingredient tree of a composite feed into the CompositeFeeds table through an OLE DB
' command that the caller supplies. Each direct item of the composite is handled by type. A plain
' clsFeed is passed on to Capture_Composite_Singleton_Feed. A nested clsComposite gets one row
' built here, and then the routine calls itself on that child. The same command object is reused
' for every row at every depth, so its connection and any transaction stay under the caller's
' control.
Imports System.Data.OleDb
Imports JALNENEX.Cattle_Class_Library

Partial Module mod_Output_DB_Functions

    ''' <summary>
    ''' Walks Comp.Feeds by index, so the position x also becomes the FdIndex stored for each nested
    ''' composite. A child composite's own row is inserted before its ingredients are written, so
    ''' the tree is saved depth-first and parent rows come first. The recursion ends only if the
    ''' composite tree is finite and has no cycles. CaptureDate is passed unchanged to every level,
    ''' so all rows from one call share the same capture date.
    ''' </summary>
    Public Sub Capture_Composite_Feed(ByVal Cmd As System.Data.OleDb.OleDbCommand, ByVal Comp As clsComposite, ByVal CaptureDate As Date)

        ' Rebuilt from scratch for each nested composite and assigned to Cmd.CommandText just
        ' before it is executed.
        Dim SQL As String
        ' Holds the item's last-update date as text for a #...# date literal. It is recomputed for
        ' every item, so a value from an earlier item never carries over.
        Dim LastUpdateDate As String
        Dim Price_LastUpdateDate As String

        With Comp

            ' An empty composite writes no rows and does not recurse.
            If .Feeds.Count > 0 Then
                For x = 0 To .Feeds.Count - 1
                    ' Only clsFeed and clsComposite items are written; an item of any other type
                    ' is skipped silently.
                    If TypeOf .Feeds(x) Is clsFeed Then

                        LastUpdateDate = To_US_Date_Format(CType(.Feeds(x), clsFeed).LastUpdateDate)
                        ' Any dots in the formatted text are turned into slashes, so
                        ' month.day.year text becomes month/day/year before it goes between #
                        ' signs.
                        LastUpdateDate = LastUpdateDate.Replace(".", "/")

                        Price_LastUpdateDate = To_US_Date_Format(CType(.Feeds(x), clsFeed).Price_LastUpdateDate)
                        Price_LastUpdateDate = Price_LastUpdateDate.Replace(".", "/")

                        ' Plain feeds get no INSERT here; writing their rows is left entirely to
                        ' Capture_Composite_Singleton_Feed, which receives the parent composite
                        ' and the shared capture date.
                        Capture_Composite_Singleton_Feed(Cmd, Comp, CType(.Feeds(x), clsFeed), CaptureDate)

                    ElseIf TypeOf .Feeds(x) Is clsComposite Then

                        LastUpdateDate = To_US_Date_Format(CType(.Feeds(x), clsComposite).LastUpdateDate)
                        LastUpdateDate = LastUpdateDate.Replace(".", "/")

                        Price_LastUpdateDate = To_US_Date_Format(CType(.Feeds(x), clsComposite).Price_LastUpdateDate)
                        ' The same dot-to-slash conversion is applied to the child composite's
                        ' price update date, which is embedded as a second #...# literal.
                        Price_LastUpdateDate = Price_LastUpdateDate.Replace(".", "/")

                        ' Two INSERT forms exist so that the PWD column is listed and filled only
                        ' when the child composite has a non-empty password. With an empty
                        ' password the statement leaves PWD out, so the column gets whatever the
                        ' table supplies by default.
                        If (CType(.Feeds(x), clsComposite).Password <> "") Then
                            ' Each text value has single quotes doubled so it stays inside its
                            ' quoted SQL literal; a name such as O'Brien is stored as O''Brien in
                            ' the statement. Numbers are formatted with InvariantCulture so the
                            ' decimal separator is always a point; 12,5 under a comma-decimal
                            ' locale is written as 12.5. The first four values identify the parent
                            ' composite and the next four identify the child. DMper(x) is read
                            ' from the parent at the child's position, so for the third item x = 2
                            ' gives FdIndex 2 and DMper(2).
                            SQL = "INSERT INTO CompositeFeeds (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, CaptureDate, DMper, FdIndex, IsComposite, WorkingPrice, IndependentWorkingPrice, Unlockable, LastUpdateDate, LastEditedBy, Price_LastUpdateDate, PWD, Notes, MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max) " &
                                "VALUES (" &
                                "'" & Replace(.Name, "'", "''") & "', " &
                                "'" & Replace(.Source, "'", "''") & "', " &
                                "'" & Replace(.SourceID, "'", "''") & "', " &
                                "'" & Replace(.Mill_ID, "'", "''") & "', " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).Name, "'", "''") & "', " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).Source, "'", "''") & "', " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).SourceID, "'", "''") & "', " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).Mill_ID, "'", "''") & "', " &
                                "#" & To_US_Date_Format(CaptureDate) & "#, " &
                                .DMper(x).ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CInt(x).ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                True & ", " &    'IsComposite = True
                                CType(.Feeds(x), clsComposite).WorkingPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).IndependentWorkingPrice & ", " &
                                CType(.Feeds(x), clsComposite).Unlockable & ", " &
                                "#" & LastUpdateDate & "#, " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).LastEditedBy, "'", "''") & "', " &
                                "#" & Price_LastUpdateDate & "#, " &
                                 "'" & Replace(CType(.Feeds(x), clsComposite).Password, "'", "''") & "', " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).Notes, "'", "''") & "', " &
                                CType(.Feeds(x), clsComposite).MinCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).MaxCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LDC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LBC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).RH_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).GF_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DP_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LDC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LDC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LBC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LBC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).RH_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).RH_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).GF_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).GF_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DP_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DP_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

                        Else
                            ' Same column list and value order as the password form, minus PWD and
                            ' its value. A column added to one statement has to be added to the
                            ' other in the same position, or the two forms stop matching the
                            ' table.
                            SQL = "INSERT INTO CompositeFeeds (CompositeName, Source, SourceID, Mill_ID, FeedName, FeedSource, FeedSourceID, FeedMill_ID, CaptureDate, DMper, FdIndex, IsComposite, WorkingPrice, IndependentWorkingPrice, Unlockable, LastUpdateDate, LastEditedBy, Price_LastUpdateDate, Notes, MinCompAmt, MaxCompAmt, LDC_DefaultAmt, LBC_DefaultAmt, DC_DefaultAmt, RH_DefaultAmt, GF_DefaultAmt, DP_DefaultAmt, LDC_Opt_Min, LDC_Opt_Max, LBC_Opt_Min, LBC_Opt_Max, DC_Opt_Min, DC_Opt_Max, RH_Opt_Min, RH_Opt_Max, GF_Opt_Min, GF_Opt_Max, DP_Opt_Min, DP_Opt_Max) " &
                                "VALUES (" &
                                "'" & Replace(.Name, "'", "''") & "', " &
                                "'" & Replace(.Source, "'", "''") & "', " &
                                "'" & Replace(.SourceID, "'", "''") & "', " &
                                "'" & Replace(.Mill_ID, "'", "''") & "', " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).Name, "'", "''") & "', " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).Source, "'", "''") & "', " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).SourceID, "'", "''") & "', " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).Mill_ID, "'", "''") & "', " &
                                "#" & To_US_Date_Format(CaptureDate) & "#, " &
                                .DMper(x).ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CInt(x).ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                True & ", " &    'IsComposite = True
                                CType(.Feeds(x), clsComposite).WorkingPrice.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).IndependentWorkingPrice & ", " &
                                CType(.Feeds(x), clsComposite).Unlockable & ", " &
                                "#" & LastUpdateDate & "#, " &
                                "'" & Replace(CType(.Feeds(x), clsComposite).LastEditedBy, "'", "''") & "', " &
                                "#" & Price_LastUpdateDate & "#, " &
                                 "'" & Replace(CType(.Feeds(x), clsComposite).Notes, "'", "''") & "', " &
                                CType(.Feeds(x), clsComposite).MinCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).MaxCompAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LDC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LBC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DC_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).RH_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).GF_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DP_DefaultAmt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LDC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LDC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LBC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).LBC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DC_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DC_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).RH_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).RH_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).GF_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).GF_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DP_Opt_Min.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", " &
                                CType(.Feeds(x), clsComposite).DP_Opt_Max.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"

                        End If

                        ' The shared command carries only this statement. The text from the
                        ' previous row or recursion level is overwritten.
                        Cmd.CommandText = SQL
                        Try
                            ' Runs before the recursive call below, so the row for this child
                            ' exists before any of its ingredient rows are inserted.
                            Cmd.ExecuteNonQuery()
                        Catch ex As Exception
                            ' Only the original message is kept, prefixed with "Error: ". The
                            ' throw stops this loop and every outer recursion level. Rows already
                            ' executed are not undone by this routine.
                            Throw New ApplicationException("Error: " & ex.Message)
                        End Try

                        ' Recurses with the child as the new parent, so its own Name, Source,
                        ' SourceID and Mill_ID become the CompositeName and source columns of the
                        ' rows for its ingredients.
                        Capture_Composite_Feed(Cmd, CType(.Feeds(x), clsComposite), CaptureDate)
                    End If

                Next
            End If

        End With

    End Sub


End Module
