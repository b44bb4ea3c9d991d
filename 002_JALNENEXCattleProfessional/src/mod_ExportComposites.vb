' Turns a list of composites into one XML document and writes it to a UTF-8 file, returning a
' status string such as "OK", "NO FOLDER" or "NO COMPOSITES" instead of throwing for those cases.
' Both functions follow the same steps. They make sure the export folder exists, then build a
' JALNENEX_Cattle_Composites root holding one Composite element per list item, each ending with a
' Feeds list whose entries are filled by looking up the feed ID through GetFeedName, GetSource,
' GetSourceID and GetMill_ID. The first function can also write to a caller-supplied full path and
' tags each feed with IsComposite. The second function always writes into the export folder,
' rejects an empty list, and writes five fields per feed.
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml
Imports JALNENEX.Cattle_Class_Library

Module mod_ExportComposites

    ''' <summary>
    ''' Export all composites as XML.
    ''' </summary>
    ''' <param name="CompsFileName">The name of the xml file to write to</param>

    Public Function Export_Composites_To_XML(ByVal CompsFileName As String, ByVal Comps As List(Of clsComposite), Optional FullPathName As Boolean = False) As String

        'Determine whether the Exported_Mixes folder exists.
        If (FullPathName = False) Then
            'Does not exist
            If (My.Computer.FileSystem.DirectoryExists(Mixes_Export_Folder_Path) = False) Then
                ' The folder is checked only when FullPathName is False. With a full path,
                ' CompsFileName is used exactly as given and no directory is created.
                Try
                    System.IO.Directory.CreateDirectory(Mixes_Export_Folder_Path)
                Catch ex As Exception
                    ' A failed folder creation returns before any XML is built, so no file is
                    ' touched.
                    Export_Composites_To_XML = "NO FOLDER"
                    Exit Function
                End Try
            End If
        End If

        Dim XML_Doc As XmlDocument
        Dim XML_Dec As XmlDeclaration
        Dim Node_Level1 As XmlElement

        'Instantiate a new copy of the XML document
        XML_Doc = New XmlDocument()

        'Create a declaration for the document
        XML_Dec = XML_Doc.CreateXmlDeclaration("1.0", "UTF-8", "yes")
        ' The declaration is appended before the root element so it is the first node written to
        ' the file.
        XML_Doc.AppendChild(XML_Dec)

        'Create child node for JALNENEX_Cattle_Composites
        Node_Level1 = XML_Doc.CreateElement("JALNENEX_Cattle_Composites")

        '************
        '************
        'COMPOSITES
        '************
        '************
        'For all Mixes 
        For i As Integer = 0 To Comps.Count - 1

            ' These two values are reset for each composite. If a composite has no feeds,
            ' SingleMillComposite stays True and CurrentMillNo stays empty, so the Composite gets
            ' an empty Mill_ID and no warning is shown.
            Dim SingleMillComposite As Boolean = True
            Dim CurrentMillNo As String = ""
            'For all Feeds 
            Dim Node_Level2_All As XmlElement = XML_Doc.CreateElement("Feeds")
            ' An empty feed list still produces an empty Feeds element, which is appended to the
            ' Composite below.
            If (Comps.Item(i).Feeds.Count > 0) Then
                For j As Integer = 0 To Comps.Item(i).Feeds.Count - 1

                    ' FeedID(j) and DMper(j) are read with the same index as Feeds, and every
                    ' lookup below is keyed by this feed ID.
                    Dim FeedIDCurrent As String = Comps.Item(i).FeedID(j)
                    Dim DMperCurrent As Single = Comps.Item(i).DMper(j)
                    Dim IsCompCurrent As Boolean
                    ' Only an entry of type clsFeed is written as "N". An entry of any other type
                    ' is written as "Y".
                    If (TypeOf (Comps.Item(i).Feeds.Item(j)) Is clsFeed) Then
                        IsCompCurrent = False
                    Else
                        IsCompCurrent = True
                    End If
                    ' Every feed is compared with the first feed's mill. For example, mills A, A,
                    ' B set CurrentMillNo to A at j=0 and clear SingleMillComposite at j=2; once
                    ' cleared, the flag is never set back to True.
                    If (j = 0) Then
                        CurrentMillNo = GetMill_ID(FeedIDCurrent)
                    Else
                        If (GetMill_ID(FeedIDCurrent) <> CurrentMillNo) Then
                            SingleMillComposite = False
                        End If
                    End If
                    Dim Node_Level2 As XmlElement = XML_Doc.CreateElement("Feed")
                    Dim Node_Level3_Name_Child As XmlElement = XML_Doc.CreateElement("Name")
                    Node_Level3_Name_Child.InnerText = GetFeedName(FeedIDCurrent)
                    Dim Node_Level3_Source_Child As XmlElement = XML_Doc.CreateElement("Source")
                    Node_Level3_Source_Child.InnerText = GetSource(FeedIDCurrent)
                    Dim Node_Level3_SourceID_Child As XmlElement = XML_Doc.CreateElement("Source_ID")
                    Node_Level3_SourceID_Child.InnerText = GetSourceID(FeedIDCurrent)
                    Dim Node_Level3_Mill_ID_Child As XmlElement = XML_Doc.CreateElement("Mill_ID")
                    Node_Level3_Mill_ID_Child.InnerText = GetMill_ID(FeedIDCurrent)
                    Dim Node_Level3_DM_Per_Child As XmlElement = XML_Doc.CreateElement("DM_Per")
                    ' Four fixed decimals follow the current culture's separator, so 12.5 is
                    ' written as "12.5000".
                    Node_Level3_DM_Per_Child.InnerText = Format(DMperCurrent, "0.0000")
                    Dim Node_Level3_IsComposite_Child As XmlElement = XML_Doc.CreateElement("IsComposite")
                    If (IsCompCurrent = False) Then
                        Node_Level3_IsComposite_Child.InnerText = "N"
                    Else
                        Node_Level3_IsComposite_Child.InnerText = "Y"
                    End If

                    ' The children are appended in a fixed order, so each Feed lists Name, Source,
                    ' Source_ID, Mill_ID, DM_Per and IsComposite, in that order.
                    Node_Level2.AppendChild(Node_Level3_Name_Child)
                    Node_Level2.AppendChild(Node_Level3_Source_Child)
                    Node_Level2.AppendChild(Node_Level3_SourceID_Child)
                    Node_Level2.AppendChild(Node_Level3_Mill_ID_Child)
                    Node_Level2.AppendChild(Node_Level3_DM_Per_Child)
                    Node_Level2.AppendChild(Node_Level3_IsComposite_Child)
                    Node_Level2_All.AppendChild(Node_Level2)
                Next
            End If
            Dim MillToWriteToComp As String
            ' When all feeds share one mill, that mill becomes the composite's Mill_ID. Mixed
            ' mills fall back to the composite's own Mill_ID and show a modal message for each
            ' such composite, which pauses the export until it is dismissed.
            If (SingleMillComposite = True) Then
                MillToWriteToComp = CurrentMillNo
            Else
                'Composite contains feeds from more than 1 mill
                MillToWriteToComp = Comps.Item(i).Mill_ID
                MsgBox(RM.GetString("This_composite_contains_feeds_from_different_mills."), MsgBoxStyle.Information, RM.GetString("Warning"))
            End If


            Dim Node_Level2_C As XmlElement = XML_Doc.CreateElement("Composite")
            Dim Node_Level3_Name_Child_C As XmlElement = XML_Doc.CreateElement("Name")
            Node_Level3_Name_Child_C.InnerText = Comps.Item(i).Name
            Dim Node_Level3_Source_Child_C As XmlElement = XML_Doc.CreateElement("Source")
            Node_Level3_Source_Child_C.InnerText = Comps.Item(i).Source
            Dim Node_Level3_SourceID_Child_C As XmlElement = XML_Doc.CreateElement("Source_ID")
            Node_Level3_SourceID_Child_C.InnerText = Comps.Item(i).SourceID
            Dim Node_Level3_Mill_ID_Child_C As XmlElement = XML_Doc.CreateElement("Mill_ID")
            Node_Level3_Mill_ID_Child_C.InnerText = MillToWriteToComp
            Dim Node_Level3_Independent_Working_Price_Child_C As XmlElement = XML_Doc.CreateElement("Independent_Working_Price")
            ' The price value is assigned straight to InnerText and relies on Visual Basic's
            ' implicit conversion to String.
            Node_Level3_Independent_Working_Price_Child_C.InnerText = Comps.Item(i).IndependentWorkingPrice
            Dim Node_Level3_Working_Price_Child_C As XmlElement = XML_Doc.CreateElement("Working_Price")
            ' Two fixed decimals, so a working price of 3.456 is written as "3.46".
            Node_Level3_Working_Price_Child_C.InnerText = Format(Comps.Item(i).WorkingPrice, "0.00")
            Dim Node_Level3_Notes_Child_C As XmlElement = XML_Doc.CreateElement("Notes")
            Node_Level3_Notes_Child_C.InnerText = Comps.Item(i).Notes
            'Append the children nodes to the Composite node
            Node_Level2_C.AppendChild(Node_Level3_Name_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Source_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_SourceID_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Mill_ID_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Independent_Working_Price_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Working_Price_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Notes_Child_C)
            ' The Feeds container is appended after Notes, so it is always the last child of each
            ' Composite.
            Node_Level2_C.AppendChild(Node_Level2_All)
            'Append the latest child node to Mixes node
            Node_Level1.AppendChild(Node_Level2_C)
        Next

        'Append Mixes node to XML_Doc
        XML_Doc.AppendChild(Node_Level1)

        'Write XML to file
        Dim writer As XmlTextWriter
        ' In folder mode the name gets the folder prefix and an ".xml" suffix. In full-path mode
        ' no extension is added.
        If (FullPathName = False) Then
            writer = New XmlTextWriter((Mixes_Export_Folder_Path & "\" & CompsFileName & ".xml"), System.Text.Encoding.UTF8)
        Else
            writer = New XmlTextWriter(CompsFileName, System.Text.Encoding.UTF8)
        End If

        ' The whole document, including the declaration, goes through the writer. Close flushes it
        ' and releases the file before "OK" is returned.
        XML_Doc.WriteTo(writer)
        writer.Close()

        'Return "OK"
        Export_Composites_To_XML = "OK"

    End Function

    ''' <summary>
    ''' Same output layout as Export_Composites_To_XML, but it always writes to the export folder
    ''' and builds Feed elements without an IsComposite child.
    ''' </summary>
    Public Function Export_Composites_To_XML_II(ByVal CompsFileName As String, ByVal Comps As List(Of clsComposite)) As String

        'Determine whether the Exported_Mixes folder exists.
        'Does not exist
        If (My.Computer.FileSystem.DirectoryExists(Mixes_Export_Folder_Path) = False) Then
            ' The folder is checked before the empty-list test, so an empty list can still create
            ' the folder before "NO COMPOSITES" is returned.
            Try
                System.IO.Directory.CreateDirectory(Mixes_Export_Folder_Path)
            Catch ex As Exception
                Export_Composites_To_XML_II = "NO FOLDER"
                Exit Function
            End Try
        End If

        'Check to see if any composites have been selected
        If (Comps.Count = 0) Then
            ' Returning here means no file is written, so an existing export with the same name is
            ' left untouched.
            Export_Composites_To_XML_II = "NO COMPOSITES"
            Exit Function
        End If

        Dim XML_Doc As XmlDocument
        Dim XML_Dec As XmlDeclaration
        Dim Node_Level1 As XmlElement

        'Instantiate a new copy of the XML document
        XML_Doc = New XmlDocument()

        'Create a declaration for the document
        XML_Dec = XML_Doc.CreateXmlDeclaration("1.0", "UTF-8", "yes")
        XML_Doc.AppendChild(XML_Dec)

        'Create child node for JALNENEX_Cattle_Composites
        Node_Level1 = XML_Doc.CreateElement("JALNENEX_Cattle_Composites")

        '************
        '************
        'COMPOSITES
        '************
        '************
        'For all Mixes 
        For i As Integer = 0 To Comps.Count - 1

            ' As above, a composite with no feeds keeps an empty Mill_ID and triggers no warning.
            Dim SingleMillComposite As Boolean = True
            Dim CurrentMillNo As String = ""
            'For all Feeds 
            Dim Node_Level2_All As XmlElement = XML_Doc.CreateElement("Feeds")
            If (Comps.Item(i).Feeds.Count > 0) Then
                For j As Integer = 0 To Comps.Item(i).Feeds.Count - 1

                    Dim FeedIDCurrent As String = Comps.Item(i).FeedID(j)
                    Dim DMperCurrent As Single = Comps.Item(i).DMper(j)
                    ' The first feed's mill is the reference. Any later feed with a different mill
                    ' marks the composite as mixed.
                    If (j = 0) Then
                        CurrentMillNo = GetMill_ID(FeedIDCurrent)
                    Else
                        If (GetMill_ID(FeedIDCurrent) <> CurrentMillNo) Then
                            SingleMillComposite = False
                        End If
                    End If
                    Dim IsCompCurrent As Boolean = Comps.Item(i).IsComposite(j)
                    Dim Node_Level2 As XmlElement = XML_Doc.CreateElement("Feed")
                    Dim Node_Level3_Name_Child As XmlElement = XML_Doc.CreateElement("Name")
                    Node_Level3_Name_Child.InnerText = GetFeedName(FeedIDCurrent)
                    Dim Node_Level3_Source_Child As XmlElement = XML_Doc.CreateElement("Source")
                    Node_Level3_Source_Child.InnerText = GetSource(FeedIDCurrent)
                    Dim Node_Level3_SourceID_Child As XmlElement = XML_Doc.CreateElement("Source_ID")
                    Node_Level3_SourceID_Child.InnerText = GetSourceID(FeedIDCurrent)
                    Dim Node_Level3_Mill_ID_Child As XmlElement = XML_Doc.CreateElement("Mill_ID")
                    Node_Level3_Mill_ID_Child.InnerText = GetMill_ID(FeedIDCurrent)
                    Dim Node_Level3_DM_Per_Child As XmlElement = XML_Doc.CreateElement("DM_Per")
                    ' DM_Per uses the same four-decimal format as the first export function, so
                    ' files from both functions agree on this field.
                    Node_Level3_DM_Per_Child.InnerText = Format(DMperCurrent, "0.0000")

                    ' Feed children come in the fixed order Name, Source, Source_ID, Mill_ID,
                    ' DM_Per.
                    Node_Level2.AppendChild(Node_Level3_Name_Child)
                    Node_Level2.AppendChild(Node_Level3_Source_Child)
                    Node_Level2.AppendChild(Node_Level3_SourceID_Child)
                    Node_Level2.AppendChild(Node_Level3_Mill_ID_Child)
                    Node_Level2.AppendChild(Node_Level3_DM_Per_Child)
                    Node_Level2_All.AppendChild(Node_Level2)
                Next
            End If
            Dim MillToWriteToComp As String
            ' The mill choice matches the first function: a shared feed mill when there is one,
            ' otherwise the composite's Mill_ID plus a warning message.
            If (SingleMillComposite = True) Then
                MillToWriteToComp = CurrentMillNo
            Else
                'Composite contains feeds from more than 1 mill
                MillToWriteToComp = Comps.Item(i).Mill_ID
                MsgBox(RM.GetString("This_composite_contains_feeds_from_different_mills."), MsgBoxStyle.Information, RM.GetString("Warning"))
            End If


            Dim Node_Level2_C As XmlElement = XML_Doc.CreateElement("Composite")
            Dim Node_Level3_Name_Child_C As XmlElement = XML_Doc.CreateElement("Name")
            Node_Level3_Name_Child_C.InnerText = Comps.Item(i).Name
            Dim Node_Level3_Source_Child_C As XmlElement = XML_Doc.CreateElement("Source")
            Node_Level3_Source_Child_C.InnerText = Comps.Item(i).Source
            Dim Node_Level3_SourceID_Child_C As XmlElement = XML_Doc.CreateElement("Source_ID")
            Node_Level3_SourceID_Child_C.InnerText = Comps.Item(i).SourceID
            Dim Node_Level3_Mill_ID_Child_C As XmlElement = XML_Doc.CreateElement("Mill_ID")
            Node_Level3_Mill_ID_Child_C.InnerText = MillToWriteToComp
            Dim Node_Level3_Independent_Working_Price_Child_C As XmlElement = XML_Doc.CreateElement("Independent_Working_Price")
            Node_Level3_Independent_Working_Price_Child_C.InnerText = Comps.Item(i).IndependentWorkingPrice
            Dim Node_Level3_Working_Price_Child_C As XmlElement = XML_Doc.CreateElement("Working_Price")
            ' The working price is rounded to two decimals, so 3.456 becomes "3.46".
            Node_Level3_Working_Price_Child_C.InnerText = Format(Comps.Item(i).WorkingPrice, "0.00")
            Dim Node_Level3_Notes_Child_C As XmlElement = XML_Doc.CreateElement("Notes")
            Node_Level3_Notes_Child_C.InnerText = Comps.Item(i).Notes
            'Append the children nodes to the Composite node
            Node_Level2_C.AppendChild(Node_Level3_Name_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Source_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_SourceID_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Mill_ID_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Independent_Working_Price_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Working_Price_Child_C)
            Node_Level2_C.AppendChild(Node_Level3_Notes_Child_C)
            ' Feeds is appended last, after Notes, keeping the Composite layout identical to the
            ' first function.
            Node_Level2_C.AppendChild(Node_Level2_All)
            'Append the latest child node to Mixes node
            Node_Level1.AppendChild(Node_Level2_C)
        Next

        'Append Mixes node to XML_Doc
        XML_Doc.AppendChild(Node_Level1)

        'Write XML to file
        Dim writer As New XmlTextWriter((Mixes_Export_Folder_Path & "\" & CompsFileName & ".xml"), System.Text.Encoding.UTF8)
        ' Writes the document to the fixed folder path built above and closes the writer to flush
        ' the file.
        XML_Doc.WriteTo(writer)
        writer.Close()

        'Return "OK"
        Export_Composites_To_XML_II = "OK"

    End Function

End Module
