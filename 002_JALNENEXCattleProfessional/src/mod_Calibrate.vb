Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Reflection
Imports JALNENEX.Cattle_Class_Library
Module mod_Calibrate
    ''' <summary>
    ''' Handed to EncryptionHelper.DecryptAssembly together with EncryptedFile whenever
    ''' Run_Calibrate_Calculations loads the scoring assembly.
    ''' </summary>
    Private Const EncryptionKey As String = "<encryption-key>"
    Private Const UnencryptedFile As String = "CalibrateUtils.dll"
    ''' <summary>
    ''' EncryptedFile is the file name passed to EncryptionHelper.DecryptAssembly and quoted in the
    ''' ApplicationException message when loading fails.
    ''' </summary>
    Private Const EncryptedFile As String = "CalibrateUtils.dll"

    ''' <summary>
    ''' Validate_Calibrate_License sets this from the stored expiration date and then passes it
    ''' ByRef to Check_Calibrate_License. After validation it therefore holds the service's answer
    ''' whenever the request succeeded.
    ''' </summary>
    Public Calibrate_Activated As Boolean = False 'This comes from the Calibrate website moving forward - does not need to be saved in settings.
    ''' <summary>
    ''' #1/1/1900# is the no-license marker. Every deactivation path in Validate_Calibrate_License
    ''' and Check_Calibrate_License writes this date back together with a False flag.
    ''' </summary>
    Public Calibrate_ExpDate As Date = #1/1/1900# 'Default Value

    ''' <summary>
    ''' Combines the stored expiration date with a live check. The stored date can only turn the
    ''' flag on. Then, when integration is enabled and an ID is stored, the remote answer replaces
    ''' both module fields and the resulting date is persisted. When integration is disabled, the
    ''' fields are reset but the saved setting is not touched.
    ''' </summary>
    Public Sub Validate_Calibrate_License()

        'Retrieve the expiration date and current activation status
        Calibrate_ExpDate = My.Settings.Calibrate_ExpDate

        'Determine if the license has expired
        If Calibrate_ExpDate > Now Then
            ' A stored date later than the current moment, for example tomorrow, is enough to
            ' activate before any network call. A past date leaves the flag as it was.
            Calibrate_Activated = True
        End If

        'Validate the license with the Calibrate website
        If My.Settings.Use_Calibrate = True Then
            If My.Settings.Calibrate_ID <> "" Then
                ' Passing the module fields ByRef lets the check write its result straight into
                ' shared state. If writing the request or getting the response fails, the check
                ' exits without changing them, so the values derived from the stored date remain.
                Check_Calibrate_License(My.Settings.Calibrate_ID, Calibrate_Activated, Calibrate_ExpDate)
            Else 'If the farm does not have a Calibrate ID, set the expiration date to default value and deactivate.
                ' Without an ID no request is sent, and this reset overrides any activation the
                ' stored date granted above.
                Calibrate_Activated = False
                Calibrate_ExpDate = #1/1/1900#
            End If

            'Set Calibrate_ExpDate setting with the current setting in the Calibrate_ExpDate variable
            My.Settings.Calibrate_ExpDate = Calibrate_ExpDate
            ' Saving here means that a date received from the service, or the marker date when no
            ' ID exists, survives restarts. It then becomes the stored date read at the start of
            ' the next validation.
            My.Settings.Save()
        Else 'If the farm is not integrated with Calibrate, set the expiration date to default value and deactivate.
            Calibrate_Activated = False
            Calibrate_ExpDate = #1/1/1900#
        End If
    End Sub

    ''' <summary>
    ''' Posts an XML request carrying ID and a fixed system name, then reads Active and
    ''' ExpirationDate from the reply. Failures while writing the request or receiving the response
    ''' end the method with IsActive and ExpDate unchanged. A reply body that is not well-formed XML
    ''' makes LoadXml throw out of this method and out of Validate_Calibrate_License.
    ''' </summary>
    Public Sub Check_Calibrate_License(ID As String, ByRef IsActive As Boolean, ByRef ExpDate As Date)
        Dim url As String = "https://apis.landolakesinc.com/CalibrateIntegrateAPI/Service1/CalibrateAPI/GetExpiration"
        Dim xmlDoc As String = "<?xml version=""1.0"" encoding=""UTF-8""?><ExpirationRequest xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""><Identifier>" & ID & "</Identifier><SystemName>JALNENEX</SystemName></ExpirationRequest>"

        Dim dharRequest As WebRequest = WebRequest.Create(url)
        ' Set the Method property of the request to POST.
        dharRequest.Method = "POST"
        dharRequest.ContentType = "text/xml"
        Dim dataStream As Stream

        Try
            'Open the stream and write the XML data
            Dim dharStreamWriter As New IO.StreamWriter(dharRequest.GetRequestStream())
            dharStreamWriter.WriteLine(xmlDoc)
            ' Closing the writer completes the request body; GetResponse is only called after
            ' that.
            dharStreamWriter.Close()
        Catch ex As Exception
            Exit Sub
        End Try

        'Send the request to the Calibrate server
        Dim dharResponse As WebResponse
        Try
            dharResponse = dharRequest.GetResponse()
        Catch ex As Exception
            Exit Sub
        End Try


        'Receive the response
        dataStream = dharResponse.GetResponseStream()
        Dim reader As StreamReader = New StreamReader(dataStream)
        Dim responseFromServer As String = reader.ReadToEnd()

        ' Create new XmlDocument and load with the response.
        Dim xmlout As New Xml.XmlDocument
        xmlout.LoadXml(responseFromServer)

        ' GetElementsByTagName searches the whole reply, so only the first Active and the first
        ' ExpirationDate element in document order are used, wherever they sit.
        Dim ActiveNodes As Xml.XmlNodeList = xmlout.GetElementsByTagName("Active")
        Dim ExpDateNodes As Xml.XmlNodeList = xmlout.GetElementsByTagName("ExpirationDate")

        If Not IsNothing(ActiveNodes) Then
            Try
                ' The element text goes through implicit string-to-Boolean conversion, so text
                ' such as "true" or "false" converts. Other text, or a reply with no Active
                ' element (indexing the empty list yields Nothing and InnerText then throws),
                ' lands in the catch. That deactivates with the marker date and skips the date
                ' parse.
                IsActive = ActiveNodes(0).InnerText()
            Catch ex As Exception
                IsActive = False
                ExpDate = #1/1/1900#
                Exit Sub
            End Try
        End If
        If Not IsNothing(ExpDateNodes) Then
            Try
                ' DateTime.Parse reads the text under the current culture. A missing
                ' ExpirationDate element or unparsable text deactivates even when Active was true,
                ' so an active result needs both elements. For example, Active "true" with no date
                ' ends as False and 1/1/1900.
                ExpDate = DateTime.Parse(ExpDateNodes(0).InnerText())
            Catch ex As Exception
                IsActive = False
                ExpDate = #1/1/1900#
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Computes the two scores by invoking returnScores from the assembly that
    ''' EncryptionHelper.DecryptAssembly returns. The only argument is the per-feed table from
    ''' Get_Calibrate_Hash. The result is read as a comma-separated string whose first field becomes
    ''' RDS and whose second becomes RUNDF.
    ''' </summary>
    Public Sub Run_Calibrate_Calculations(C As clsCattle, ByRef RDS As Single, ByRef RUNDF As Single)

        Dim mAsm As Assembly
        Try
            If mAsm Is Nothing Then
                mAsm = EncryptionHelper.DecryptAssembly(EncryptionKey, EncryptedFile)
            End If
        Catch ex As Exception
            ' The loading failure is rewrapped with the file name and the original exception kept
            ' as InnerException. Callers such as Create_Calibrate_XML_File therefore stop before
            ' building any XML.
            Throw New ApplicationException("Unable to load " & EncryptedFile & ".", ex)
        End Try
        ' The MethodInfo comes from whichever type the assembly lists first, while the instance is
        ' created from a type looked up by full name. Invoke needs that instance to match the
        ' method's declaring type. A name lookup that finds nothing makes CreateInstance throw.
        Dim mThis As MethodInfo = mAsm.GetTypes()(0).GetMethod("returnScores")
        Dim CDigesterForm As Hashtable = Get_Calibrate_Hash(C)
        Dim mParams As Object() = New Object() {CDigesterForm}
        Dim mThisObj As Object = Activator.CreateInstance(mAsm.[GetType]("CalibrateUtils.CalibrateUtilsClass"))
        Dim ScoreCSV As Object = mThis.Invoke(mThisObj, mParams)
        ' Split on commas without trimming. For a result of "12.5,30.1", RDS becomes 12.5 and
        ' RUNDF 30.1 through implicit string-to-Single conversion under the current culture. Fewer
        ' than two fields makes the second index throw; extra fields are ignored.
        Dim Scores() As String = CStr(ScoreCSV).Split(",")

        RDS = Scores(0)
        RUNDF = Scores(1)

        Exit Sub

    End Sub
    ''' <summary>
    ''' Builds the scoring table by treating every recipe entry, single feed or composite, as one
    ''' item keyed by its own ID, without looking inside composites. Both pound amounts in each
    ''' value are scaled by KGtoLBS.
    ''' </summary>
    Public Function Get_Calibrate_Hash_ORG(C As clsCattle) As Hashtable

        'Going to store everything as lbs per head per day in a comma separated string and send everything to Calibrate in lbs.

        Dim Hash As New Hashtable 'Save the DMFed, Calibrate Starch Percentage, GPN, Calibrate NDF Percentage, FPN, and Total DMFed in a comma separated list for each item with a key of the item ID
        Dim ItemID As String
        Dim Calibrate_Starch_Pct As Double 'Calibrate Starch Percentage
        Dim Calibrate_NDF_Pct As Double 'Calibrate NDF Percentage
        Dim DMFed_lbs, GPN, FPN, Total_DMFed_lbs As Double
        Dim Line As String

        Total_DMFed_lbs = KGtoLBS * C.Ration.TotalDMFed

        If IsNothing(C.Ration.Recipe) = False Then
            For i = 0 To C.Ration.Recipe.Feeds.Count - 1
                ' DMFed is read by position, so C.Ration.DMFed(i) must describe the same item as
                ' C.Ration.Recipe.Feeds(i) at every index.
                DMFed_lbs = KGtoLBS * C.Ration.DMFed(i)
                If TypeOf C.Ration.Recipe.Feeds(i) Is clsFeed Then
                    With CType(C.Ration.Recipe.Feeds(i), clsFeed)
                        ItemID = .ID
                        Calibrate_Starch_Pct = .Calibrate_Starch
                        Calibrate_NDF_Pct = .Calibrate_Fiber
                        GPN = .GPN
                        FPN = .FPN
                    End With
                Else
                    ' Any entry that is not a clsFeed is cast to clsComposite, so an entry of
                    ' another type raises InvalidCastException.
                    With CType(C.Ration.Recipe.Feeds(i), clsComposite)
                        ItemID = .ID
                        Calibrate_Starch_Pct = .Calibrate_Starch
                        Calibrate_NDF_Pct = .Calibrate_Fiber
                        GPN = .GPN
                        FPN = .FPN
                    End With
                End If
                Line = DMFed_lbs.ToString & "," & Calibrate_Starch_Pct.ToString & "," & GPN.ToString & "," & Calibrate_NDF_Pct.ToString & "," & FPN.ToString & "," & Total_DMFed_lbs.ToString
                ' Hashtable.Add throws ArgumentException when the key already exists, so two
                ' recipe entries with the same ID stop the build.
                Hash.Add(ItemID, Line)
                Line = ""
            Next
        End If

        Return Hash

    End Function
    ''' <summary>
    ''' Builds the same kind of table as Get_Calibrate_Hash_ORG for single feeds, but
    ''' Add_Calibrate_Mix_Hash_Lines expands each composite into its leaf feeds, so the table holds
    ''' only feed lines. A missing recipe returns an empty table. The ration's total DM fed is
    ''' repeated unchanged as the last field of every line, nested ones included.
    ''' </summary>
    Public Function Get_Calibrate_Hash(C As clsCattle) As Hashtable

        'Going to store everything as lbs per head per day in a comma separated string and send everything to Calibrate in lbs.

        Dim Hash As New Hashtable 'Save the DMFed, Calibrate Starch Percentage, GPN, Calibrate NDF Percentage, FPN, and Total DMFed in a comma separated list for each item with a key of the item ID
        Dim ItemID As String
        Dim Calibrate_Starch_Pct As Double 'Calibrate Starch Percentage
        Dim Calibrate_NDF_Pct As Double 'Calibrate NDF Percentage
        Dim DMFed_lbs, GPN, FPN, Total_DMFed_lbs As Double
        Dim Line As String

        Total_DMFed_lbs = KGtoLBS * C.Ration.TotalDMFed

        If IsNothing(C.Ration.Recipe) = False Then
            For i = 0 To C.Ration.Recipe.Feeds.Count - 1
                DMFed_lbs = KGtoLBS * C.Ration.DMFed(i)
                If TypeOf C.Ration.Recipe.Feeds(i) Is clsFeed Then
                    With CType(C.Ration.Recipe.Feeds(i), clsFeed)
                        ItemID = .ID
                        Calibrate_Starch_Pct = .Calibrate_Starch
                        Calibrate_NDF_Pct = .Calibrate_Fiber
                        GPN = .GPN
                        FPN = .FPN
                    End With
                    ' Example: 22 DM fed, 30 starch, 8 GPN, 40 NDF, 5 FPN and a 50 total give
                    ' "22,30,8,40,5,50". Double.ToString follows the current culture's number
                    ' format.
                    Line = DMFed_lbs.ToString & "," & Calibrate_Starch_Pct.ToString & "," & GPN.ToString & "," & Calibrate_NDF_Pct.ToString & "," & FPN.ToString & "," & Total_DMFed_lbs.ToString
                    Hash.Add(ItemID, Line)
                Else
                    ' The composite's dry matter is handed down with an empty parent, so its own
                    ' ID starts the key path. Both pound amounts go into Single parameters and
                    ' lose Double precision on the way.
                    Add_Calibrate_Mix_Hash_Lines(CType(C.Ration.Recipe.Feeds(i), clsComposite), DMFed_lbs, "", Total_DMFed_lbs, Hash)
                End If
            Next
        End If

        Return Hash

    End Function
    ''' <summary>
    ''' Recursively writes one table entry per leaf feed of Mix. Each feed's amount is its DMper
    ''' percentage of the mix amount. Nested composites recurse with their own share, so percentages
    ''' multiply down the tree. Entries go straight into the caller's table.
    ''' </summary>
    Private Sub Add_Calibrate_Mix_Hash_Lines(Mix As clsComposite, Mix_DMFed_lbs As Single, Parent As String, TotalDMFed_lbs As Single, ByRef Hash As Hashtable)

        Dim ItemID As String
        Dim Calibrate_Starch_Pct As Double 'Calibrate Starch Percentage
        Dim Calibrate_NDF_Pct As Double 'Calibrate NDF Percentage
        Dim DMFed_lbs, GPN, FPN As Double
        Dim Line As String
        Dim MixParent As String = ""

        If Parent <> "" Then
            ' Key path example: top-level mix M1 holding feed F1 gives key "M1||F1". Mix M2 nested
            ' in M1 and holding F2 gives "M1 || M2||F2", with spaced separators between mix IDs
            ' and an unspaced one before the feed ID.
            MixParent = Parent & " || " & Mix.ID
        Else
            MixParent = Mix.ID
        End If

        If Mix.Feeds.Count > 0 Then
            For i = 0 To Mix.Feeds.Count - 1
                ' Example: a mix fed 20 lbs with DMper 25 gives this item 5 lbs. If that item is
                ' itself a mix, a feed at DMper 50 inside it receives 2.5 lbs.
                DMFed_lbs = (Mix.DMper(i) / 100) * Mix_DMFed_lbs
                If TypeOf Mix.Feeds(i) Is clsFeed Then
                    With CType(Mix.Feeds(i), clsFeed)
                        ItemID = .ID
                        Calibrate_Starch_Pct = .Calibrate_Starch
                        Calibrate_NDF_Pct = .Calibrate_Fiber
                        GPN = .GPN
                        FPN = .FPN
                    End With
                    Line = DMFed_lbs.ToString & "," & Calibrate_Starch_Pct.ToString & "," & GPN.ToString & "," & Calibrate_NDF_Pct.ToString & "," & FPN.ToString & "," & TotalDMFed_lbs.ToString
                    ' Keys carry the full mix path, so the same feed in two different mixes gives
                    ' distinct keys. The same feed twice in one mix makes Hashtable.Add throw.
                    Hash.Add(MixParent & "||" & ItemID, Line)
                Else
                    Add_Calibrate_Mix_Hash_Lines(CType(Mix.Feeds(i), clsComposite), DMFed_lbs, MixParent, TotalDMFed_lbs, Hash)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds the upload document while treating each ration entry, single feed or composite, as
    ''' one ingredient with its own values. Run_Calibrate_Calculations runs first, so a failure
    ''' there ends the call before any XML exists. It then sums recipe starch and NDF, writes the
    ''' summary elements, and lists ingredients with positive GPN or FPN.
    ''' </summary>
    Public Function Create_Calibrate_XML_File_ORG(C As clsCattle, DietType As String, EffDate As Date, ProductionEffectiveDate As Date, ActualDMI As Single) As Xml.XmlDocument

        'Funtion to create the XML file needed to send to the Calibrate website to run the diet analyzer.
        Dim RDS, RUNDF As Single
        Run_Calibrate_Calculations(C, RDS, RUNDF)

        'Cumulate the Starch and NDF from the ingredients.
        Dim ItemID As String
        Dim Calibrate_Starch_Pct As Single 'Calibrate Starch Percentage
        Dim Calibrate_NDF_Pct As Single 'Calibrate NDF Percentage
        Dim DM_Pct As Single
        Dim DMFed_lbs, Starch_lbs, NDF_lbs As Single
        Dim Total_Starch_lbs As Single = 0
        Dim Total_NDF_lbs As Single = 0
        Dim Starch_Pct, NDF_Pct As Single

        If IsNothing(C.Ration.Recipe) = False Then
            For Each f In C.Ration.Recipe.Feeds
                If TypeOf f Is clsFeed Then
                    With CType(f, clsFeed)
                        ItemID = .ID
                        DM_Pct = .DM
                        Calibrate_Starch_Pct = .Calibrate_Starch
                        Calibrate_NDF_Pct = .Calibrate_Fiber
                    End With
                Else
                    With CType(f, clsComposite)
                        ItemID = .ID
                        DM_Pct = .DM
                        Calibrate_Starch_Pct = .Calibrate_Starch
                        Calibrate_NDF_Pct = .Calibrate_Fiber
                    End With
                End If
                ' Here DMFed is looked up by item ID, not by position as in the Ingredients loop
                ' below.
                DMFed_lbs = C.Ration.DMFed(ItemID)

                Starch_lbs = (Calibrate_Starch_Pct / 100) * DMFed_lbs
                NDF_lbs = (Calibrate_NDF_Pct / 100) * DMFed_lbs

                Total_Starch_lbs += Starch_lbs
                Total_NDF_lbs += NDF_lbs
            Next
        End If

        'Convert to Calibrate requirements - lbs
        Total_Starch_lbs = KGtoLBS * Total_Starch_lbs
        Total_NDF_lbs = KGtoLBS * Total_NDF_lbs
        ' The totals and the divisor are both scaled by KGtoLBS, so the factor cancels: 5 starch
        ' over 20 total DM gives 25 either way. A zero C.TotalDMFed makes this Single division
        ' yield infinity or NaN instead of throwing.
        Starch_Pct = (Total_Starch_lbs / (KGtoLBS * C.TotalDMFed)) * 100
        NDF_Pct = (Total_NDF_lbs / (KGtoLBS * C.TotalDMFed)) * 100

        'Build the XML Document
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", "yes")

        Dim RootNode As Xml.XmlElement = xmlDoc.CreateElement("CalibrateUpload")
        RootNode.SetAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance/")

        RootNode.AppendChild(XML_Element(xmlDoc, "CustomerName", Farm.Name))
        ' This version requires C.Ration.Recipe to be set, because the name is read without a
        ' check.
        RootNode.AppendChild(XML_Element(xmlDoc, "DietName", C.Ration.Recipe.Name))
        RootNode.AppendChild(XML_Element(xmlDoc, "DateCreated", Format(Now, "Short Date")))
        RootNode.AppendChild(XML_Element(xmlDoc, "Identifier", My.Settings.Calibrate_ID))
        RootNode.AppendChild(XML_Element(xmlDoc, "SystemName", "JALNENEX"))
        RootNode.AppendChild(XML_Element(xmlDoc, "DietType", DietType))
        RootNode.AppendChild(XML_Element(xmlDoc, "EffDate", Format(EffDate, "Short Date")))
        RootNode.AppendChild(XML_Element(xmlDoc, "DMlbDay", KGtoLBS * C.Ration.TotalDMFed))
        RootNode.AppendChild(XML_Element(xmlDoc, "ForageTarget", RUNDF))
        RootNode.AppendChild(XML_Element(xmlDoc, "StarchTarget", RDS))
        RootNode.AppendChild(XML_Element(xmlDoc, "Starch", Starch_Pct))
        RootNode.AppendChild(XML_Element(xmlDoc, "ForageNDF", NDF_Pct))
        RootNode.AppendChild(XML_Element(xmlDoc, "StarchSum", Total_Starch_lbs))
        RootNode.AppendChild(XML_Element(xmlDoc, "ForageSum", Total_NDF_lbs))
        RootNode.AppendChild(XML_Element(xmlDoc, "ProductionEffectiveDate", Format(ProductionEffectiveDate, "Short Date")))
        RootNode.AppendChild(XML_Element(xmlDoc, "NumberOfCows", C.NumAnimals))
        RootNode.AppendChild(XML_Element(xmlDoc, "DaysInMilk", C.DaysSinceCalving))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkPriceDollarsPer100Lbs", 0.45351475F * Farm.NetMilkPrice * 100))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkFatDollarsPerLb", 0.45351475F * Farm.FatPrice))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkProteinDollarsPerLb", 0.45351475F * Farm.ProteinPrice))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkProductionLbs", KGtoLBS * C.MilkProduction))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkFatPercent", C.MilkFat))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkProteinPercent", C.MilkProtein))
        RootNode.AppendChild(XML_Element(xmlDoc, "TMRCostPerCow", C.Ration.TotalCost))
        RootNode.AppendChild(XML_Element(xmlDoc, "ActualDMILbsPerDay", ActualDMI))

        Dim IngredsNode As Xml.XmlElement = xmlDoc.CreateElement("Ingredients")

        ' The Ingredients element is added only when the ration has feeds. With feeds but none
        ' passing the GPN/FPN test, it is added empty.
        If C.Ration.Feeds.Count > 0 Then
            For i = 0 To C.Ration.Feeds.Count - 1
                DMFed_lbs = KGtoLBS * C.Ration.DMFed(i)
                Dim CSP_Pct, Ingred_NDF_Pct, Ingred_Starch_lbs, FiberRDP_lbs, RDP_Pct, RUIP_Pct As Single
                If TypeOf C.Ration.Feeds(i) Is clsFeed Then
                    With CType(C.Ration.Feeds(i), clsFeed)
                        CSP_Pct = .Calibrate_Starch
                        Ingred_NDF_Pct = .Calibrate_Fiber
                        RDP_Pct = .GPN
                        RUIP_Pct = .FPN
                    End With
                Else
                    With CType(C.Ration.Feeds(i), clsComposite)
                        CSP_Pct = .Calibrate_Starch
                        Ingred_NDF_Pct = .Calibrate_Fiber
                        RDP_Pct = .GPN
                        RUIP_Pct = .FPN
                    End With
                End If
                Ingred_Starch_lbs = (CSP_Pct / 100) * DMFed_lbs
                FiberRDP_lbs = (Ingred_NDF_Pct / 100) * DMFed_lbs

                ' Items with zero in both GPN and FPN are left out of the ingredient list.
                If RUIP_Pct > 0 Or RDP_Pct > 0 Then
                    Dim IngredNode As Xml.XmlElement = xmlDoc.CreateElement("Ingredient")
                    Dim AltID As String
                    If TypeOf C.Ration.Feeds(i) Is clsFeed Then
                        AltID = CType(C.Ration.Feeds(i), clsFeed).Alt_ID_4
                    Else
                        AltID = CType(C.Ration.Feeds(i), clsComposite).Alt_ID_4
                    End If

                    ' Alt_ID_4 is cut to its first 15 characters, so a 20-character code keeps
                    ' characters 1 through 15. A Nothing value would throw at Length.
                    If AltID.Length > 15 Then
                        AltID = AltID.Substring(0, 15)
                    End If

                    IngredNode.AppendChild(XML_Element(xmlDoc, "SourceIngID", AltID))
                    ' The description uses the recipe's feed ID at the same index, which requires
                    ' C.Ration.Feeds and C.Ration.Recipe.FeedID to list the same items in the same
                    ' order.
                    IngredNode.AppendChild(XML_Element(xmlDoc, "IngredientDesc", GetFeedName(C.Ration.Recipe.FeedID(i))))
                    IngredNode.AppendChild(XML_Element(xmlDoc, "DryMatterAmount", DMFed_lbs))
                    IngredNode.AppendChild(XML_Element(xmlDoc, "CalibrateStarchPercent", CSP_Pct))
                    IngredNode.AppendChild(XML_Element(xmlDoc, "GPN", RDP_Pct))
                    IngredNode.AppendChild(XML_Element(xmlDoc, "CalibrateNDFPercent", Ingred_NDF_Pct))
                    IngredNode.AppendChild(XML_Element(xmlDoc, "FPN", RUIP_Pct))
                    IngredNode.AppendChild(XML_Element(xmlDoc, "Starchlb", Ingred_Starch_lbs))
                    IngredNode.AppendChild(XML_Element(xmlDoc, "NDFlb", FiberRDP_lbs))
                    IngredsNode.AppendChild(IngredNode)
                End If
            Next
            RootNode.AppendChild(IngredsNode)
        End If
        xmlDoc.AppendChild(RootNode)
        Return xmlDoc

    End Function
    ''' <summary>
    ''' Builds the upload document, writing an empty DietName when there is no recipe. Composites
    ''' are expanded into their leaf feeds through Get_Composite_Ingredients_XML, so the ingredient
    ''' list holds only single feeds, each sized by its share of its mix. The summary section is
    ''' computed the same way as in the ORG version.
    ''' </summary>
    Public Function Create_Calibrate_XML_File(C As clsCattle, DietType As String, EffDate As Date, ProductionEffectiveDate As Date, ActualDMI As Single) As Xml.XmlDocument

        'Funtion to create the XML file needed to send to the Calibrate website to run the diet analyzer.
        Dim RDS, RUNDF As Single
        ' Both targets must exist before the document is built; any loading or invocation error
        ' propagates from this call.
        Run_Calibrate_Calculations(C, RDS, RUNDF)

        'Cumulate the Starch and NDF from the ingredients.
        Dim ItemID As String
        Dim Calibrate_Starch_Pct As Single 'Calibrate Starch Percentage
        Dim Calibrate_NDF_Pct As Single 'Calibrate NDF Percentage
        Dim DM_Pct As Single
        Dim DMFed_lbs, Starch_lbs, NDF_lbs As Single
        Dim Total_Starch_lbs As Single = 0
        Dim Total_NDF_lbs As Single = 0
        Dim Starch_Pct, NDF_Pct As Single

        If IsNothing(C.Ration.Recipe) = False Then
            For Each f In C.Ration.Recipe.Feeds
                If TypeOf f Is clsFeed Then
                    With CType(f, clsFeed)
                        ItemID = .ID
                        DM_Pct = .DM
                        Calibrate_Starch_Pct = .Calibrate_Starch
                        Calibrate_NDF_Pct = .Calibrate_Fiber
                    End With
                Else
                    With CType(f, clsComposite)
                        ItemID = .ID
                        DM_Pct = .DM
                        Calibrate_Starch_Pct = .Calibrate_Starch
                        Calibrate_NDF_Pct = .Calibrate_Fiber
                    End With
                End If
                DMFed_lbs = C.Ration.DMFed(ItemID)

                Starch_lbs = (Calibrate_Starch_Pct / 100) * DMFed_lbs
                NDF_lbs = (Calibrate_NDF_Pct / 100) * DMFed_lbs

                Total_Starch_lbs += Starch_lbs
                Total_NDF_lbs += NDF_lbs
            Next
        End If

        'Convert to Calibrate requirements - lbs
        Total_Starch_lbs = KGtoLBS * Total_Starch_lbs
        Total_NDF_lbs = KGtoLBS * Total_NDF_lbs
        Starch_Pct = (Total_Starch_lbs / (KGtoLBS * C.TotalDMFed)) * 100
        NDF_Pct = (Total_NDF_lbs / (KGtoLBS * C.TotalDMFed)) * 100

        'Build the XML Document
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", "yes")

        Dim RootNode As Xml.XmlElement = xmlDoc.CreateElement("CalibrateUpload")
        RootNode.SetAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance/")

        RootNode.AppendChild(XML_Element(xmlDoc, "CustomerName", Farm.Name))
        RootNode.AppendChild(XML_Element(xmlDoc, "DietName", If(IsNothing(C.Ration.Recipe), "", C.Ration.Recipe.Name)))
        RootNode.AppendChild(XML_Element(xmlDoc, "DateCreated", Format(Now, "Short Date")))
        RootNode.AppendChild(XML_Element(xmlDoc, "Identifier", My.Settings.Calibrate_ID))
        RootNode.AppendChild(XML_Element(xmlDoc, "SystemName", "JALNENEX"))
        RootNode.AppendChild(XML_Element(xmlDoc, "DietType", DietType))
        RootNode.AppendChild(XML_Element(xmlDoc, "EffDate", Format(EffDate, "Short Date")))
        RootNode.AppendChild(XML_Element(xmlDoc, "DMlbDay", KGtoLBS * C.Ration.TotalDMFed))
        RootNode.AppendChild(XML_Element(xmlDoc, "ForageTarget", RUNDF))
        RootNode.AppendChild(XML_Element(xmlDoc, "StarchTarget", RDS))
        RootNode.AppendChild(XML_Element(xmlDoc, "Starch", Starch_Pct))
        RootNode.AppendChild(XML_Element(xmlDoc, "ForageNDF", NDF_Pct))
        RootNode.AppendChild(XML_Element(xmlDoc, "StarchSum", Total_Starch_lbs))
        RootNode.AppendChild(XML_Element(xmlDoc, "ForageSum", Total_NDF_lbs))
        RootNode.AppendChild(XML_Element(xmlDoc, "ProductionEffectiveDate", Format(ProductionEffectiveDate, "Short Date")))
        RootNode.AppendChild(XML_Element(xmlDoc, "NumberOfCows", C.NumAnimals))
        RootNode.AppendChild(XML_Element(xmlDoc, "DaysInMilk", C.DaysSinceCalving))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkPriceDollarsPer100Lbs", 0.45351475F * Farm.NetMilkPrice * 100))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkFatDollarsPerLb", 0.45351475F * Farm.FatPrice))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkProteinDollarsPerLb", 0.45351475F * Farm.ProteinPrice))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkProductionLbs", KGtoLBS * C.MilkProduction))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkFatPercent", C.MilkFat))
        RootNode.AppendChild(XML_Element(xmlDoc, "MilkProteinPercent", C.MilkProtein))
        RootNode.AppendChild(XML_Element(xmlDoc, "TMRCostPerCow", C.Ration.TotalCost))
        RootNode.AppendChild(XML_Element(xmlDoc, "ActualDMILbsPerDay", ActualDMI))

        Dim IngredsNode As Xml.XmlElement = xmlDoc.CreateElement("Ingredients")

        If C.Ration.Feeds.Count > 0 Then
            For i = 0 To C.Ration.Feeds.Count - 1
                ' Each top-level amount is converted once here. Composite shares below are derived
                ' from this converted figure, so KGtoLBS is not applied again inside mixes.
                DMFed_lbs = KGtoLBS * C.Ration.DMFed(i)
                If TypeOf C.Ration.Feeds(i) Is clsFeed Then
                    Dim CSP_Pct As Single = ((CType(C.Ration.Feeds(i), clsFeed)).Calibrate_Starch)
                    Dim Ingred_Starch_lbs As Single
                    Dim Ingred_NDF_Pct As Single = ((CType(C.Ration.Feeds(i), clsFeed)).Calibrate_Fiber)
                    Dim FiberRDP_lbs As Single
                    Dim RDP_Pct As Single = ((CType(C.Ration.Feeds(i), clsFeed)).GPN)
                    Dim RUIP_Pct As Single = ((CType(C.Ration.Feeds(i), clsFeed)).FPN)
                    Ingred_Starch_lbs = (CSP_Pct / 100) * DMFed_lbs
                    FiberRDP_lbs = (Ingred_NDF_Pct / 100) * DMFed_lbs

                    If RUIP_Pct > 0 Or RDP_Pct > 0 Then
                        Dim IngredNode As Xml.XmlElement = xmlDoc.CreateElement("Ingredient")
                        Dim AltID As String
                        If TypeOf C.Ration.Feeds(i) Is clsFeed Then
                            AltID = CType(C.Ration.Feeds(i), clsFeed).Alt_ID_4
                        Else
                            AltID = CType(C.Ration.Feeds(i), clsComposite).Alt_ID_4
                        End If

                        If AltID.Length > 15 Then
                            AltID = AltID.Substring(0, 15)
                        End If

                        IngredNode.AppendChild(XML_Element(xmlDoc, "SourceIngID", AltID))
                        IngredNode.AppendChild(XML_Element(xmlDoc, "IngredientDesc", GetFeedName(C.Ration.Recipe.FeedID(i))))
                        IngredNode.AppendChild(XML_Element(xmlDoc, "DryMatterAmount", DMFed_lbs))
                        IngredNode.AppendChild(XML_Element(xmlDoc, "CalibrateStarchPercent", CSP_Pct))
                        IngredNode.AppendChild(XML_Element(xmlDoc, "GPN", RDP_Pct))
                        IngredNode.AppendChild(XML_Element(xmlDoc, "CalibrateNDFPercent", Ingred_NDF_Pct))
                        IngredNode.AppendChild(XML_Element(xmlDoc, "FPN", RUIP_Pct))
                        IngredNode.AppendChild(XML_Element(xmlDoc, "Starchlb", Ingred_Starch_lbs))
                        IngredNode.AppendChild(XML_Element(xmlDoc, "NDFlb", FiberRDP_lbs))
                        IngredsNode.AppendChild(IngredNode)
                    End If
                Else
                    Dim IngredList As List(Of Xml.XmlElement) = New List(Of Xml.XmlElement)
                    ' The composite's leaf feeds come back as detached elements created on xmlDoc.
                    ' They are appended in the order the depth-first recursion found them.
                    Get_Composite_Ingredients_XML(xmlDoc, CType(C.Ration.Feeds(i), clsComposite), DMFed_lbs, IngredList)
                    If IsNothing(IngredList) = False AndAlso IngredList.Count > 0 Then
                        For j = 0 To IngredList.Count - 1
                            IngredsNode.AppendChild(IngredList(j))
                        Next
                    End If
                End If
            Next
            RootNode.AppendChild(IngredsNode)
        End If
        xmlDoc.AppendChild(RootNode)
        Return xmlDoc

    End Function

    ''' <summary>
    ''' Wraps Value as the text of a new element created on doc but not attached; callers append it
    ''' themselves. Because Value is a String, numeric and Date arguments are converted implicitly
    ''' under the current culture. InnerText escapes markup characters when the document is written.
    ''' </summary>
    Private Function XML_Element(ByRef doc As Xml.XmlDocument, ElementName As String, Value As String) As Xml.XmlElement

        Dim E As Xml.XmlElement = doc.CreateElement(ElementName)
        E.InnerText = Value
        Return E

    End Function
    ''' <summary>
    ''' Recursive counterpart of the Ingredients loop for one composite. Each leaf feed with
    ''' positive GPN or FPN becomes an Ingredient element sized by its DMper percentage of
    ''' Mix_DMFedLbs, and sub-composites recurse with their own share. The elements go into the
    ''' caller's list, not into the document tree.
    ''' </summary>
    Private Sub Get_Composite_Ingredients_XML(xmlDoc As Xml.XmlDocument, Mix As clsComposite, Mix_DMFedLbs As Single, ByRef Ingreds As List(Of Xml.XmlElement))

        Dim ItemID As String
        Dim Calibrate_Starch_Pct, Calibrate_NDF_Pct, DMFed_lbs, RDP_Pct, RUIP_Pct As Single
        Dim Starch_lbs, NDF_lbs As Single

        If Mix.Feeds.Count > 0 Then
            For i = 0 To Mix.Feeds.Count - 1
                ' The description uses the mix's own FeedID at this index, so Mix.FeedID and
                ' Mix.Feeds must line up position by position.
                ItemID = Mix.FeedID(i)
                DMFed_lbs = (Mix.DMper(i) / 100) * Mix_DMFedLbs
                If TypeOf Mix.Feeds(i) Is clsFeed Then
                    With CType(Mix.Feeds(i), clsFeed)
                        Calibrate_Starch_Pct = .Calibrate_Starch
                        Calibrate_NDF_Pct = .Calibrate_Fiber
                        RDP_Pct = .GPN
                        RUIP_Pct = .FPN
                        Starch_lbs = (Calibrate_Starch_Pct / 100) * DMFed_lbs
                        NDF_lbs = (Calibrate_NDF_Pct / 100) * DMFed_lbs
                        If RUIP_Pct > 0 Or RDP_Pct > 0 Then
                            Dim IngredNode As Xml.XmlElement = xmlDoc.CreateElement("Ingredient")
                            Dim AltID As String
                            AltID = .Alt_ID_4
                            If AltID.Length > 15 Then
                                AltID = AltID.Substring(0, 15)
                            End If

                            IngredNode.AppendChild(XML_Element(xmlDoc, "SourceIngID", AltID))
                            IngredNode.AppendChild(XML_Element(xmlDoc, "IngredientDesc", GetFeedName(ItemID)))
                            IngredNode.AppendChild(XML_Element(xmlDoc, "DryMatterAmount", DMFed_lbs))
                            IngredNode.AppendChild(XML_Element(xmlDoc, "CalibrateStarchPercent", Calibrate_Starch_Pct))
                            IngredNode.AppendChild(XML_Element(xmlDoc, "GPN", RDP_Pct))
                            IngredNode.AppendChild(XML_Element(xmlDoc, "CalibrateNDFPercent", Calibrate_NDF_Pct))
                            IngredNode.AppendChild(XML_Element(xmlDoc, "FPN", RUIP_Pct))
                            IngredNode.AppendChild(XML_Element(xmlDoc, "Starchlb", Starch_lbs))
                            IngredNode.AppendChild(XML_Element(xmlDoc, "NDFlb", NDF_lbs))
                            Ingreds.Add(IngredNode)
                        End If
                    End With
                Else
                    ' Nested shares compound. A 10 lb mix holding a sub-mix at DMper 40 passes 4
                    ' lbs down, and a feed at DMper 50 inside that sub-mix is listed with 2 lbs.
                    Get_Composite_Ingredients_XML(xmlDoc, CType(Mix.Feeds(i), clsComposite), DMFed_lbs, Ingreds)
                End If
            Next
        End If

        Exit Sub

    End Sub
    ''' <summary>
    ''' Posts an already-serialized upload document and reports outcomes through message boxes
    ''' instead of returning a result. A write or send failure shows the exception message, a
    ''' parsable reply shows the text of its first child node, and a reply that does not parse shows
    ''' a generic failure.
    ''' </summary>
    Public Sub Upload_Calibrate_XML(Calibrate_xml As String)

        ' Create a request to the server
        Dim dharRequest As WebRequest = WebRequest.Create("https://apis.landolakesinc.com/CalibrateIntegrateAPI/Service1/CalibrateAPI/CalibrateUploadV2")
        ' Set the Method property of the request to POST.
        dharRequest.Method = "POST"
        dharRequest.ContentType = "text/xml"

        ' Write the XML data to the request
        Try
            Dim dharStreamWriter As New IO.StreamWriter(dharRequest.GetRequestStream())
            ' WriteLine adds a line break after the payload. Closing the writer completes the
            ' request body before GetResponse is called.
            dharStreamWriter.WriteLine(Calibrate_xml)
            dharStreamWriter.Close()
        Catch ex As Exception
            MsgBox("Upload failed with the following message:" & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & vbCrLf & "Please contact Calibrate for assistance.", MsgBoxStyle.Information, "Calibrate Diet Upload")
            Exit Sub
        End Try

        'Send the request to the Calibrate server
        Dim dharResponse As WebResponse
        Try
            dharResponse = dharRequest.GetResponse()
        Catch ex As Exception
            MsgBox("Upload failed with the following message:" & vbCrLf & vbCrLf & ex.Message & vbCrLf & vbCrLf & vbCrLf & "Please contact Calibrate for assistance.", MsgBoxStyle.Information, "Calibrate Diet Upload")
            Exit Sub
        End Try
        Dim dataStream As Stream

        'Receive the response
        dataStream = dharResponse.GetResponseStream()
        Dim reader As StreamReader = New StreamReader(dataStream)
        Dim responseFromServer As String = reader.ReadToEnd()
        reader.Close()
        ' The reply is read fully into a string before the reader and response are closed, so
        ' parsing below needs no open connection.
        dharResponse.Close()

        ' Create new XmlDocument to hold the response.
        Dim xmlout As New Xml.XmlDocument

        'Load and show the response
        Try
            xmlout.LoadXml(responseFromServer)
            If Not IsNothing(xmlout.ChildNodes) AndAlso xmlout.ChildNodes.Count > 0 Then
                ' Only the first top-level node is shown, with all of its descendant text run
                ' together.
                MsgBox(xmlout.ChildNodes(0).InnerText, MsgBoxStyle.Information, "Calibrate Diet Upload")
            End If
        Catch ex As Exception
            MsgBox("Upload failed.  Please contact Calibrate for assistance.", MsgBoxStyle.Information, "Calibrate Diet Upload")
        End Try


    End Sub
End Module

''' <summary>
''' Loads the Calibrate calculations assembly, which ships encrypted. Its decryption is not part of
''' this program, so the assembly can't be loaded here and the Calibrate scores are not computed.
''' </summary>
Friend NotInheritable Class EncryptionHelper

    Public Shared Function DecryptAssembly(ByVal Key As String, ByVal EncryptedFileName As String) As Reflection.Assembly
        Throw New NotSupportedException("The encrypted Calibrate assembly '" & EncryptedFileName & "' can't be decrypted here.")
    End Function

End Class
