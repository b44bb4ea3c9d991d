Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Partial Module CustomReport_Functions

    Public Function Save_Custom_Report(CR As clsCustomReport) As String 'will return 'OK' if successful, otherwise returns and error message

        ' A Nothing report gets the "EMPTY" result before anything reads CR.Name, so the caller
        ' gets a status string instead of a NullReferenceException.
        If IsNothing(CR) Then Return "EMPTY"

        ' The report name becomes the file name on disk. Check_FileName_Validity must return
        ' exactly "OK" for the save to go ahead; any other result stops the save before a path is
        ' built or a file is created.
        If Check_FileName_Validity(CR.Name) <> "OK" Then Return "INVALID NAME"

        ' Custom_Reports_Folder_Path is module-level state shared by every routine here. It is
        ' filled lazily from the settings folder only when empty, here and in
        ' Get_Custom_Report(CR_Name). Delete_Custom_Report and Get_Custom_Reports read it without
        ' this fallback, so they depend on it already holding a folder.
        If Custom_Reports_Folder_Path = "" Then Custom_Reports_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Custom Reports"

        ' The file name is the report name plus the ".jalnenex_cr" extension. For example, folder
        ' "D:\Herd\Custom Reports" and name "Dairy" give "D:\Herd\Custom
        ' Reports\Dairy.jalnenex_cr". Get_Custom_Reports strips the same extension to list names,
        ' and Get_Custom_Report and Delete_Custom_Report rebuild the same path, so all of them
        ' must keep this format.
        Dim Path As String = Custom_Reports_Folder_Path & "\" & CR.Name & ".jalnenex_cr"

        ' FileMode.Create truncates an existing file of the same name, so saving under an existing
        ' name replaces that report without warning. FileShare.None blocks other readers until the
        ' stream is closed.
        Dim objfilestream As New FileStream(Path, FileMode.Create, FileAccess.Write, FileShare.None)
        Dim bf As New BinaryFormatter
        ' The whole clsCustomReport object graph is written with BinaryFormatter, the same format
        ' both Get_Custom_Report overloads read back. Exceptions from opening the file or
        ' serializing are not caught here and reach the caller rather than becoming a status
        ' string.
        bf.Serialize(objfilestream, CR)
        objfilestream.Close()

        Return "OK"

    End Function

    ''' <summary>
    ''' Copies a report by loading the original, renaming the loaded instance and saving it under
    ''' the new name. The original file is left as it was. If the original is missing or unreadable,
    ''' nothing happens and no error is reported. The status string from Save_Custom_Report is
    ''' ignored, so an invalid new name also ends silently with no file written. A new name that
    ''' already exists is overwritten.
    ''' </summary>
    Public Sub Copy_Custom_Report(org_CR_Name As String, new_CR_Name As String)

        Dim CR As clsCustomReport = Get_Custom_Report(org_CR_Name)
        If CR Is Nothing Then Exit Sub
        ' Get_Custom_Report returns a new clsCustomReport built from the deserialized object, so
        ' this rename only affects the copy being saved.
        CR.Name = new_CR_Name
        Save_Custom_Report(CR)

    End Sub

    ''' <summary>
    ''' The path is built exactly as in Save_Custom_Report, from the shared folder path. The file
    ''' goes to the Recycle Bin rather than being removed permanently. OnlyErrorDialogs means the
    ''' user sees UI only if the delete fails.
    ''' </summary>
    Public Sub Delete_Custom_Report(CR_Name As String)

        Dim FolderPath As String = Custom_Reports_Folder_Path & "\" & CR_Name & ".jalnenex_cr"

        My.Computer.FileSystem.DeleteFile(FolderPath,
                                          Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs,
                                          Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)

    End Sub

    ''' <summary>
    ''' Loads a report by name from the shared custom-reports folder. It returns Nothing when the
    ''' file does not exist or cannot be read as a clsCustomReport, so callers cannot tell a missing
    ''' report from a damaged one.
    ''' </summary>
    Public Function Get_Custom_Report(CR_Name As String) As clsCustomReport

        If Custom_Reports_Folder_Path = "" Then Custom_Reports_Folder_Path = My.Settings.JALNENEX_dotCattle_FolderPath & "\Custom Reports"

        Dim filepath As String = Custom_Reports_Folder_Path & "\" & CR_Name & ".jalnenex_cr"

        ' A missing file is treated as "no report" and returns Nothing without raising an
        ' exception.
        If File.Exists(filepath) Then
            Dim fileStream As FileStream = Nothing
            Try
                fileStream = File.OpenRead(filepath)
                Dim Formatter As New BinaryFormatter
                ' The ProgramFileTypeBinder instance is set as the formatter's Binder, which
                ' BinaryFormatter consults to resolve type names stored in the file during
                ' deserialization.
                Formatter.Binder = New ProgramFileTypeBinder()
                ' The deserialized object is cast to clsCustomReport and then passed to the
                ' clsCustomReport constructor that takes another report. If the file holds some
                ' other type, the cast throws InvalidCastException, which the Catch below turns
                ' into Nothing.
                Dim CR As New clsCustomReport(CType(Formatter.Deserialize(fileStream), clsCustomReport))
                fileStream.Close()
                Return CR
            Catch ex As Exception
                ' The stream may still be Nothing if File.OpenRead itself failed, hence the check
                ' before closing. Every exception in the block ends in a Nothing result.
                If fileStream IsNot Nothing Then fileStream.Close()
                Return Nothing
            End Try
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' This overload reads from a caller-supplied folder instead of the shared folder path and
    ''' never changes Custom_Reports_Folder_Path. Load and error handling otherwise match the
    ''' single-argument overload.
    ''' </summary>
    Public Function Get_Custom_Report(CR_Path As String, CR_Name As String) As clsCustomReport

        Dim FolderPath As String = CR_Path & "\Custom Reports"
        ' No extension is appended here, so CR_Name must be the full file name. For example,
        ' CR_Path "E:\Import" and CR_Name "Dairy.jalnenex_cr" give "E:\Import\Dairy.jalnenex_cr".
        Dim filepath As String = CR_Path & "\" & CR_Name

        If File.Exists(filepath) Then
            Dim fileStream As FileStream = Nothing
            Try
                fileStream = File.OpenRead(filepath)
                Dim Formatter As New BinaryFormatter
                Formatter.Binder = New ProgramFileTypeBinder()
                Dim CR As New clsCustomReport(CType(Formatter.Deserialize(fileStream), clsCustomReport))
                fileStream.Close()
                Return CR
            Catch ex As Exception
                If fileStream IsNot Nothing Then fileStream.Close()
                Return Nothing
            End Try
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns the bare names of the saved reports, in the order GetFiles yields them. These are
    ''' the same names Get_Custom_Report, Copy_Custom_Report and Delete_Custom_Report expect. An
    ''' empty folder gives an empty list.
    ''' </summary>
    Public Function Get_Custom_Reports() As List(Of String)

        Dim SubName As String
        Dim SubNames As New List(Of String)
        Dim FolderPath As String = Custom_Reports_Folder_Path.Replace("\\", "\")
        ' Only files directly in the folder that match "*.jalnenex_cr" are returned, and
        ' subfolders are not searched. The unmodified Custom_Reports_Folder_Path is what gets
        ' searched here.
        Dim lst As System.Collections.ObjectModel.ReadOnlyCollection(Of String) =
            My.Computer.FileSystem.GetFiles(Custom_Reports_Folder_Path,
                                            Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly,
                                            "*.jalnenex_cr")

        For Each SubName In lst
            SubName = Path.GetFileName(SubName)
            ' Replace removes every occurrence of the extension text in the file name, not just
            ' the trailing one. For example, "Dairy.jalnenex_cr" becomes "Dairy".
            SubName = SubName.Replace(".jalnenex_cr", "")
            SubNames.Add(SubName)
        Next

        Return SubNames

    End Function

    ''' <summary>
    ''' Builds the selectable input fields for a custom report as a dictionary from each fixed key
    ''' to the label Get_Ration_Output_Label returns for that key and animal. Passing C lets the
    ''' label lookup depend on the animal. The keys are added in the order listed.
    ''' </summary>
    Public Function Get_Custom_Report_Available_Inputs(C As Cattle_Class_Library.clsCattle) As Dictionary(Of String, String)

        Dim Inputs As New List(Of String)
        Dim Out As New Dictionary(Of String, String)

        Inputs.Add("Name")
        Inputs.Add("Barn/Lot")
        Inputs.Add("Recipe")
        Inputs.Add("Animal Type")
        Inputs.Add("Number of Animals")
        Inputs.Add("Days In Cycle")
        Inputs.Add("Age (months)")
        Inputs.Add("Days Pregnant")
        Inputs.Add("Days Since Calving")
        Inputs.Add("Calving Interval")
        Inputs.Add("Lactation Number")
        Inputs.Add("Calf Birth Weight")
        Inputs.Add("Age of First Calving (months)")
        Inputs.Add("Milk Production")
        Inputs.Add("Milk Fat")
        Inputs.Add("Milk True Protein")
        Inputs.Add("Milk Crude Protein")
        Inputs.Add("Milk Lactose")
        Inputs.Add("BCS (1-9)")
        Inputs.Add("BCS (1-5)")
        Inputs.Add("Target BCS (1-9)")
        Inputs.Add("Target BCS (1-5)")
        Inputs.Add("Days To Reach Target BCS")
        Inputs.Add("Breed Type")
        Inputs.Add("Breeding System")
        Inputs.Add("Primary Breed")
        Inputs.Add("Secondary Breed")
        Inputs.Add("Tertiary Breed")
        Inputs.Add("Additive")
        Inputs.Add("Hair Depth")
        Inputs.Add("Coat Condition")
        Inputs.Add("Panting")
        Inputs.Add("Scale Weight?")
        Inputs.Add("How To Compute Gain?")
        Inputs.Add("Mean SBW")
        Inputs.Add("Mean FBW")
        Inputs.Add("Mature SBW")
        Inputs.Add("Mature FBW")
        Inputs.Add("Period-In SBW")
        Inputs.Add("Period-Out SBW")
        Inputs.Add("Period-In FBW")
        Inputs.Add("Period-Out FBW")
        Inputs.Add("Final SBW")
        Inputs.Add("Final FBW")
        Inputs.Add("Days In Period")
        Inputs.Add("ADG")
        Inputs.Add("Final Body Fat")

        ' Dictionary.Add throws ArgumentException on a repeated key, so each string in the list
        ' above must be unique. Adding a key that is already present would make this method fail
        ' every time it is called.
        For Each Input As String In Inputs
            Out.Add(Input, Get_Ration_Output_Label(C, Input))
        Next

        Return Out

    End Function

    ''' <summary>
    ''' Builds the selectable output fields in the same way as the inputs: each fixed key maps to
    ''' its Get_Ration_Output_Label text for animal C. Keys differ only by exact text, so "ME Conc"
    ''' and "ME Conc.", or "ForageNDF (%NDF)" and "Forage NDF (%DM)", count as separate entries.
    ''' </summary>
    Public Function Get_Custom_Report_Available_Outputs(C As Cattle_Class_Library.clsCattle) As Dictionary(Of String, String)

        Dim Outputs As New List(Of String)
        Dim Out As New Dictionary(Of String, String)

        Outputs.Add("IOFC")
        Outputs.Add("Cost")
        Outputs.Add("PurchasedCost")
        Outputs.Add("DM (%)")
        Outputs.Add("DMI")
        Outputs.Add("DMI_NRC")
        Outputs.Add("Pred_DMI")
        Outputs.Add("ForageNDF (%BW)")
        Outputs.Add("Forage (%DM)")
        Outputs.Add("ME Prod")
        Outputs.Add("MP Prod")
        Outputs.Add("ME")
        Outputs.Add("MP")
        Outputs.Add("ME Bal")
        Outputs.Add("MP Bal")
        Outputs.Add("MP Supply (g)")
        Outputs.Add("MP Bact")
        Outputs.Add("MP from RUP")
        Outputs.Add("RUP Bact")
        Outputs.Add("ME Conc")
        Outputs.Add("Rumen NH3")
        Outputs.Add("Peptides")
        Outputs.Add("NFC")
        Outputs.Add("peNDF")
        Outputs.Add("Lactic")
        Outputs.Add("Sugar")
        Outputs.Add("Starch")
        Outputs.Add("Sol. Fiber")
        Outputs.Add("CHO-C")
        Outputs.Add("Ferm. CHO")
        Outputs.Add("DTC_BCS")
        Outputs.Add("MUN")
        Outputs.Add("Urea Cost")
        Outputs.Add("EE")
        Outputs.Add("LCFA")
        Outputs.Add("Total UNSAT")
        Outputs.Add("Total UNSAT (g)")
        Outputs.Add("Total SAT (g)")
        Outputs.Add("LYS (%Rqd)")
        Outputs.Add("LYS (%MP)")
        Outputs.Add("LYS (g)")
        Outputs.Add("MET (%Rqd)")
        Outputs.Add("MET (%MP)")
        Outputs.Add("MET (g)")
        Outputs.Add("LYS:MET")
        Outputs.Add("aNDFom (%DM)")
        Outputs.Add("CNCPS Rumen pH")
        Outputs.Add("JALNENEX Rumen pH")
        Outputs.Add("JALNENEX Rumen pH < 5.8")
        Outputs.Add("RDP")
        Outputs.Add("SP")
        Outputs.Add("ME Conc.")
        Outputs.Add("NEl Conc.")
        Outputs.Add("NEg Conc.")
        Outputs.Add("NEm Conc.")
        Outputs.Add("Ash")
        Outputs.Add("ForageNDF (%NDF)")
        Outputs.Add("NDF (%DM)")
        Outputs.Add("ADF (%DM)")
        Outputs.Add("TDN (%)")
        Outputs.Add("CP (%)")
        Outputs.Add("NEl_3X")
        Outputs.Add("NEl_3X Conc")
        Outputs.Add("Monensin (mg/day)")
        Outputs.Add("Monensin (ppm)")
        Outputs.Add("DCAD1 (meq/kg)")
        Outputs.Add("Ca (%Rqd)")
        Outputs.Add("P (%Rqd)")
        Outputs.Add("K (%Rqd)")
        Outputs.Add("Mg (%Rqd)")
        Outputs.Add("S (%Rqd)")
        Outputs.Add("Na (%Rqd)")
        Outputs.Add("Cl (%Rqd)")
        Outputs.Add("Fe (%Rqd)")
        Outputs.Add("Zn (%Rqd)")
        Outputs.Add("Co (%Rqd)")
        Outputs.Add("I (%Rqd)")
        Outputs.Add("Mn (%Rqd)")
        Outputs.Add("Se (%Rqd)")
        Outputs.Add("Cu (%Rqd)")
        Outputs.Add("Vit-A (%Rqd)")
        Outputs.Add("Vit-D (%Rqd)")
        Outputs.Add("Vit-E (%Rqd)")
        Outputs.Add("Ca (%DM)")
        Outputs.Add("P (%DM)")
        Outputs.Add("K (%DM)")
        Outputs.Add("Mg (%DM)")
        Outputs.Add("S (%DM)")
        Outputs.Add("Na (%DM)")
        Outputs.Add("Cl (%DM)")
        Outputs.Add("Fe (ppm)")
        Outputs.Add("Zn (ppm)")
        Outputs.Add("Co (ppm)")
        Outputs.Add("I (ppm)")
        Outputs.Add("Mn (ppm)")
        Outputs.Add("Se (ppm)")
        Outputs.Add("Cu (ppm)")
        Outputs.Add("Vit-A")
        Outputs.Add("Vit-D")
        Outputs.Add("Vit-E")
        Outputs.Add("Ca (g)")
        Outputs.Add("P (g)")
        Outputs.Add("K (g)")
        Outputs.Add("Mg (g)")
        Outputs.Add("S (g)")
        Outputs.Add("Na (g)")
        Outputs.Add("Cl (g)")
        Outputs.Add("Fe (mg)")
        Outputs.Add("Zn (mg)")
        Outputs.Add("Co (mg)")
        Outputs.Add("I (mg)")
        Outputs.Add("Mn (mg)")
        Outputs.Add("Se (mg)")
        Outputs.Add("Cu (mg)")
        Outputs.Add("Vit-A (KIU)")
        Outputs.Add("Vit-D (KIU)")
        Outputs.Add("Vit-E (IU)")
        Outputs.Add("Biotin (ppm)")
        Outputs.Add("Niacin (%DM)")
        Outputs.Add("Chromium (ppm)")
        Outputs.Add("Choline (ppm)")
        Outputs.Add("DCAD2 (meq/kg)")
        Outputs.Add("Org_Zn (%Zn)")
        Outputs.Add("Org_Se (%Se)")
        Outputs.Add("Org_Co (%Co)")
        Outputs.Add("Org_Mn (%Mn)")
        Outputs.Add("Org_Cu (%Cu)")
        Outputs.Add("Org_Chromium (%Chromium)")
        Outputs.Add("ARG (%MP)")
        Outputs.Add("THR (%MP)")
        Outputs.Add("LEU (%MP)")
        Outputs.Add("ILE (%MP)")
        Outputs.Add("VAL (%MP)")
        Outputs.Add("HIS (%MP)")
        Outputs.Add("PHE (%MP)")
        Outputs.Add("TRP (%MP)")
        Outputs.Add("ARG (%Rqd)")
        Outputs.Add("THR (%Rqd)")
        Outputs.Add("LEU (%Rqd)")
        Outputs.Add("ILE (%Rqd)")
        Outputs.Add("VAL (%Rqd)")
        Outputs.Add("HIS (%Rqd)")
        Outputs.Add("PHE (%Rqd)")
        Outputs.Add("TRP (%Rqd)")
        Outputs.Add("ARG (g)")
        Outputs.Add("THR (g)")
        Outputs.Add("LEU (g)")
        Outputs.Add("ILE (g)")
        Outputs.Add("VAL (g)")
        Outputs.Add("HIS (g)")
        Outputs.Add("PHE (g)")
        Outputs.Add("TRP (g)")
        Outputs.Add("Milk Fever Risk (%)")
        Outputs.Add("Predicted Milk True Protein (g)")
        Outputs.Add("Actual Milk True Protein (g)")
        Outputs.Add("Predicted Milk True Protein (%)")
        Outputs.Add("Predicted Milk Fat (g)")
        Outputs.Add("Actual Milk Fat (g)")
        Outputs.Add("Predicted Milk Fat (%)")
        Outputs.Add("Predicted Milk Production")
        Outputs.Add("JALNENEX Casein Yield")
        Outputs.Add("JALNENEX VS Cheddar Yield")
        Outputs.Add("Drinking Water Intake")
        Outputs.Add("Total Water Intake")
        Outputs.Add("Total Manure N (g)")
        Outputs.Add("Total Manure P (g)")
        Outputs.Add("Ca Added (g)")
        Outputs.Add("P Added (g)")
        Outputs.Add("K Added (g)")
        Outputs.Add("Mg Added (g)")
        Outputs.Add("S Added (g)")
        Outputs.Add("Na Added (g)")
        Outputs.Add("Cl Added (g)")
        Outputs.Add("Fe Added (mg)")
        Outputs.Add("Zn Added (mg)")
        Outputs.Add("Co Added (mg)")
        Outputs.Add("I Added (mg)")
        Outputs.Add("Mn Added (mg)")
        Outputs.Add("Se Added (mg)")
        Outputs.Add("Cu Added (mg)")
        Outputs.Add("Vit-A Added (KIU)")
        Outputs.Add("Vit-D Added (KIU)")
        Outputs.Add("Vit-E Added (IU)")
        Outputs.Add("Inputted RUP (g)")
        Outputs.Add("Inputted RDP (g)")
        Outputs.Add("Inputted RUP (%CP)")
        Outputs.Add("Inputted RUP (%DM)")
        Outputs.Add("Inputted RDP (%CP)")
        Outputs.Add("Inputted RDP (%DM)")
        Outputs.Add("Urea (g)")
        Outputs.Add("Vegetable Fat (g)")
        Outputs.Add("Animal Protein (g)")
        Outputs.Add("Inputted NEg (Mcal)")
        Outputs.Add("Inputted NEm (Mcal)")
        Outputs.Add("Inputted TDN (g)")
        Outputs.Add("Organic Fe (mg)")
        Outputs.Add("Carotene (mg)")
        Outputs.Add("Beta Carotene (mg)")
        Outputs.Add("Thiamine (mg)")
        Outputs.Add("Amprolium (mg)")
        Outputs.Add("Bambermycin (mg)")
        Outputs.Add("Fenbendazole (mg)")
        Outputs.Add("MGA (mg)")
        Outputs.Add("Neomycin Base (mg)")
        Outputs.Add("Rabon (mg)")
        Outputs.Add("Rumatel (mg)")
        Outputs.Add("Tylosin (mg)")
        Outputs.Add("Tilmicosin (mg)")
        Outputs.Add("EDDI (mg)")
        Outputs.Add("Altosid (mg)")
        Outputs.Add("Clarifly (mg)")
        Outputs.Add("Zilpaterol (mg)")
        Outputs.Add("Natural Vit E (IU)")
        Outputs.Add("Gosypol (mg)")
        Outputs.Add("DHA (g)")
        Outputs.Add("EPA (g)")
        Outputs.Add("Molybdenum (mg)")
        Outputs.Add("Aflatoxin B1 (mg)")
        Outputs.Add("Aflatoxin B2 (mg)")
        Outputs.Add("Aflatoxin G1 (mg)")
        Outputs.Add("Aflatoxin G2 (mg)")
        Outputs.Add("Vomitoxin (mg)")
        Outputs.Add("DON 3-Acetyl (mg)")
        Outputs.Add("DON 15-Acetyl (mg)")
        Outputs.Add("Zearalenone (mg)")
        Outputs.Add("Ochratoxin (mg)")
        Outputs.Add("T2 (mg)")
        Outputs.Add("Fumonisin B1 (mg)")
        Outputs.Add("Fumonisin B2 (mg)")
        Outputs.Add("Fumonisin B3 (mg)")
        Outputs.Add("Mold (CFU)")
        Outputs.Add("Ergot (mg)")
        Outputs.Add("Slaframine (mg)")
        Outputs.Add("Patulin (mg)")
        Outputs.Add("Citrinin (CFU)")
        Outputs.Add("Inputted P Avail (g)")
        Outputs.Add("uNDF (g)")
        Outputs.Add("C18:2 Intake (g)")
        Outputs.Add("C18:3 Intake (g)")
        Outputs.Add("RUFAL Intake (g)")
        Outputs.Add("Urea (kg)")
        Outputs.Add("RUP (g)")
        Outputs.Add("RDP (g)")
        Outputs.Add("RUP (%CP)")
        Outputs.Add("RUP (%DM)")
        Outputs.Add("RDP (%CP)")
        Outputs.Add("RDP (%DM)")
        Outputs.Add("Forage NDF (%DM)")
        Outputs.Add("Lignin (%DM)")
        Outputs.Add("uNDF (%DM)")
        Outputs.Add("Ca Added (%DM)")
        Outputs.Add("P Added (%DM)")
        Outputs.Add("K Added (%DM)")
        Outputs.Add("Mg Added (%DM)")
        Outputs.Add("S Added (%DM)")
        Outputs.Add("Na Added (%DM)")
        Outputs.Add("Cl Added (%DM)")
        Outputs.Add("Fe Added (ppm)")
        Outputs.Add("Zn Added (ppm)")
        Outputs.Add("Co Added (ppm)")
        Outputs.Add("I Added (ppm)")
        Outputs.Add("Mn Added (ppm)")
        Outputs.Add("Se Added (ppm)")
        Outputs.Add("Cu Added (ppm)")
        Outputs.Add("Vit-A Added (KIU/kg)")
        Outputs.Add("Vit-D Added (KIU/kg)")
        Outputs.Add("Vit-E Added (IU/kg)")
        Outputs.Add("Milk Urea (mg/dl)")
        Outputs.Add("Salt (%DM)")
        Outputs.Add("Ferm. CHO (%DM)")
        Outputs.Add("Lasalocid (mg)")
        Outputs.Add("Lasalocid (ppm)")
        Outputs.Add("MET:ME")
        Outputs.Add("LYS:ME")

        ' Output is inferred as String from the list. As with the inputs, a duplicate key anywhere
        ' in the list above would make Add throw and the method fail.
        For Each Output In Outputs
            Out.Add(Output, Get_Ration_Output_Label(C, Output))
        Next

        Return Out

    End Function


End Module
