Imports JALNENEX.Cattle_Class_Library
Imports System.Windows.Forms

Module mod_LinearOptimizer_2

    ''' <summary>
    ''' Estimates, for each feed, how much each nutrient supply changes per unit of dry matter,
    ''' using a finite difference. The totals are read once for the current ration. Then one feed is
    ''' nudged by dltDM, the totals are read again, and (new − base) / dltDM is stored under that
    ''' feed's ID. With newFeeds Nothing, the feeds already in C.Ration are measured; otherwise each
    ''' listed candidate is added for a moment. The ration is put back after each feed, so C ends as
    ''' it came in unless a call throws partway through.
    ''' </summary>
    Public Function Generate_P_and_E_Concs(ByVal C As clsCattle, Optional ByVal newFeeds As System.Collections.ArrayList = Nothing) As Dictionary(Of String, Dictionary(Of String, Single))

        'returns the amount of increase to MP supply and ME per DM fed for running simplex'
        Dim Conc_Info As New Dictionary(Of String, Dictionary(Of String, Single))


        ' Step size for every finite difference; each "_Conc" value is a change divided by this,
        ' so a total rising by 0.015 gives 0.015 / 0.01 = 1.5.
        Dim dltDM As Single = 0.01


        'check total TDN
        Dim totTDN As Single = C.GIT.TotalAppTDN
        Dim oldTDN As Single
        'check total ME
        Dim tot_ME As Single = C.MEng_Total_Supply
        Dim old_ME As Single
        'check total NEl
        Dim tot_NEl As Single = C.GIT.Total_NEl
        Dim old_NEl As Single
        'check total NEg
        Dim tot_NEg As Single = C.GIT.Total_NEg
        Dim old_NEg As Single
        'check total NEm
        Dim tot_NEm As Single = C.GIT.Total_NEm
        Dim old_NEm As Single
        'check total MP
        Dim tot_MP As Single = C.MP_Total_Supply
        Dim old_MP As Single
        'check NH3 supply
        Dim NH3 As Single = C.GIT.Rumen.NH3_Supply
        Dim old_NH3 As Single

        'MET 
        Dim tot_MET As Single = C.GIT.LowerTract.AA_Abs(AA.MET) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.MET)
        Dim oldMET As Single
        'LYS 
        Dim tot_LYS As Single = C.GIT.LowerTract.AA_Abs(AA.LYS) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.LYS)
        Dim oldLYS As Single
        'ARG
        Dim tot_ARG As Single = C.GIT.LowerTract.AA_Abs(AA.ARG) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.ARG)
        Dim oldARG As Single

        'THR
        Dim tot_THR As Single = C.GIT.LowerTract.AA_Abs(AA.THR) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.THR)
        Dim oldTHR As Single
        'LEU 
        Dim tot_LEU As Single = C.GIT.LowerTract.AA_Abs(AA.LEU) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.LEU)
        Dim oldLEU As Single
        'ILE 
        Dim tot_ILE As Single = C.GIT.LowerTract.AA_Abs(AA.ILE) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.ILE)
        Dim oldILE As Single
        'VAL 
        Dim tot_VAL As Single = C.GIT.LowerTract.AA_Abs(AA.VAL) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.VAL)
        Dim oldVAL As Single
        'HIS 
        Dim tot_HIS As Single = C.GIT.LowerTract.AA_Abs(AA.HIS) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.HIS)
        Dim oldHIS As Single
        'PHE
        Dim tot_PHE As Single = C.GIT.LowerTract.AA_Abs(AA.PHE) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.PHE)
        Dim oldPHE As Single
        'TRP 
        Dim tot_TRP As Single = C.GIT.LowerTract.AA_Abs(AA.TRP) + C.Reserves.Target_BCS_Loss_Rel_AA(AA.TRP)
        Dim oldTRP As Single


        'Get the rumen ability to absorb CHO
        Dim avab_CHO As Single = C.GIT.Rumen.Total_FermentableCHO
        Dim old_CHO As Single
        'get available RDC for NDF
        Dim retRDCB3 As Single = C.GIT.Rumen.TotalRDCB3
        Dim old_NDF_fermented As Single
        'get available RDC for Starch
        Dim retRDCB1 As Single = C.GIT.Rumen.TotalRDCB1
        Dim old_Starch As Single
        Dim retRDCA4 As Single = C.GIT.Rumen.TotalRDCA4
        Dim old_Sugar As Single

        Dim retRDCB2 As Single = C.GIT.Rumen.TotalRDCB2
        Dim old_SolFib As Single

        ' An empty newFeeds list (not Nothing) takes the second branch and gives an empty result
        ' instead of measuring the current ration.
        If IsNothing(newFeeds) Then
            'MEng (P_and_E's)
            If C.Ration.Recipe.Feeds.Count > 0 Then
                ' rr indexes Recipe.FeedID and Ration.DMFed in parallel, so both must list the
                ' feeds in the same order.
                For rr = 0 To C.Ration.Recipe.Feeds.Count - 1
                    Dim f_ID As String = C.Ration.Recipe.FeedID(rr)
                    Dim DM_ As Single = C.Ration.DMFed(rr)
                    Dim incDM As Single = DM_ + dltDM
                    ' Raises this feed's dry matter from DM_ to DM_ + dltDM, for example 4.00 to
                    ' 4.01, while every other feed stays fixed; the model totals read next reflect
                    ' this edit.
                    C.Edit_Ration_Feed_DM_Amount(f_ID, DM_, incDM, "", True)

                    ' Despite their names, the old_ and old variables hold the totals after the
                    ' increase; the baseline is in the tot_ and unprefixed variables captured
                    ' above.
                    With C
                        oldTDN = .GIT.TotalAppTDN
                        old_ME = .MEng_Total_Supply
                        old_NEl = .GIT.Total_NEl
                        old_NEg = .GIT.Total_NEg
                        old_NEm = .GIT.Total_NEm
                        old_MP = .MP_Total_Supply
                        old_NH3 = .GIT.Rumen.NH3_Supply

                        oldMET = .GIT.LowerTract.AA_Abs(AA.MET) + .Reserves.Target_BCS_Loss_Rel_AA(AA.MET)
                        oldLYS = .GIT.LowerTract.AA_Abs(AA.LYS) + .Reserves.Target_BCS_Loss_Rel_AA(AA.LYS)
                        oldARG = .GIT.LowerTract.AA_Abs(AA.ARG) + .Reserves.Target_BCS_Loss_Rel_AA(AA.ARG)

                        oldTHR = .GIT.LowerTract.AA_Abs(AA.THR) + .Reserves.Target_BCS_Loss_Rel_AA(AA.THR)
                        oldLEU = .GIT.LowerTract.AA_Abs(AA.LEU) + .Reserves.Target_BCS_Loss_Rel_AA(AA.LEU)
                        oldILE = .GIT.LowerTract.AA_Abs(AA.ILE) + .Reserves.Target_BCS_Loss_Rel_AA(AA.ILE)
                        oldVAL = .GIT.LowerTract.AA_Abs(AA.VAL) + .Reserves.Target_BCS_Loss_Rel_AA(AA.VAL)
                        oldHIS = .GIT.LowerTract.AA_Abs(AA.HIS) + .Reserves.Target_BCS_Loss_Rel_AA(AA.HIS)
                        oldPHE = .GIT.LowerTract.AA_Abs(AA.PHE) + .Reserves.Target_BCS_Loss_Rel_AA(AA.PHE)
                        oldTRP = .GIT.LowerTract.AA_Abs(AA.TRP) + .Reserves.Target_BCS_Loss_Rel_AA(AA.TRP)

                        old_CHO = .GIT.Rumen.Total_FermentableCHO
                        old_NDF_fermented = .GIT.Rumen.TotalRDCB3

                        old_Starch = .GIT.Rumen.TotalRDCB1
                        old_Sugar = .GIT.Rumen.TotalRDCA4
                        old_SolFib = .GIT.Rumen.TotalRDCB2
                    End With

                    Dim Conc_Nutr As New Dictionary(Of String, Single)

                    ' Each entry is (perturbed − baseline) / dltDM; e.g. MP_Total_Supply rising
                    ' from 2000 to 2001.5 gives MP_Conc = 1.5 / 0.01 = 150. A total that drops
                    ' gives a negative value.
                    Conc_Nutr.Add("aTDN_Conc", (oldTDN - totTDN) / dltDM)
                    Conc_Nutr.Add("ME_Conc", (old_ME - tot_ME) / dltDM)
                    Conc_Nutr.Add("NEl_Conc", (old_NEl - tot_NEl) / dltDM)
                    Conc_Nutr.Add("NEg_Conc", (old_NEg - tot_NEg) / dltDM)
                    Conc_Nutr.Add("NEm_Conc", (old_NEm - tot_NEm) / dltDM)
                    Conc_Nutr.Add("MP_Conc", (old_MP - tot_MP) / dltDM)
                    Conc_Nutr.Add("NH3_Conc", (old_NH3 - NH3) / dltDM)

                    Conc_Nutr.Add("MET_Conc", (oldMET - tot_MET) / dltDM)
                    Conc_Nutr.Add("LYS_Conc", (oldLYS - tot_LYS) / dltDM)
                    Conc_Nutr.Add("ARG_Conc", (oldARG - tot_ARG) / dltDM)

                    Conc_Nutr.Add("THR_Conc", (oldTHR - tot_THR) / dltDM)
                    Conc_Nutr.Add("LEU_Conc", (oldLEU - tot_LEU) / dltDM)
                    Conc_Nutr.Add("ILE_Conc", (oldILE - tot_ILE) / dltDM)
                    Conc_Nutr.Add("VAL_Conc", (oldVAL - tot_VAL) / dltDM)
                    Conc_Nutr.Add("HIS_Conc", (oldHIS - tot_HIS) / dltDM)
                    Conc_Nutr.Add("PHE_Conc", (oldPHE - tot_PHE) / dltDM)
                    Conc_Nutr.Add("TRP_Conc", (oldTRP - tot_TRP) / dltDM)

                    Conc_Nutr.Add("Ferm_CHO_Conc", (old_CHO - avab_CHO) / dltDM)
                    Conc_Nutr.Add("Ferm_Fiber_Conc", (old_NDF_fermented - retRDCB3) / dltDM)
                    Conc_Nutr.Add("Ferm_Starch_Conc", (old_Starch - retRDCB1) / dltDM)
                    Conc_Nutr.Add("Ferm_Sugar_Conc", (old_Sugar - retRDCA4) / dltDM)
                    Conc_Nutr.Add("Ferm_Sol_Fiber_Conc", (old_SolFib - retRDCB2) / dltDM)

                    ' Dictionary.Add throws ArgumentException if a feed ID occurs twice in the
                    ' recipe, and the restore below is then skipped, leaving that feed at its
                    ' raised amount.
                    Conc_Info.Add(f_ID, Conc_Nutr)

                    ' Returns the amount from incDM to DM_ so the next feed is measured against
                    ' the original ration, not one with this feed already raised.
                    C.Edit_Ration_Feed_DM_Amount(f_ID, incDM, DM_, "", True)

                Next
            End If
        Else
            If newFeeds.Count > 0 Then
                For rr = 0 To newFeeds.Count - 1
                    Dim f_ID As String
                    ' Each item must be a clsFeed or a clsComposite; anything else fails the
                    ' DirectCast with InvalidCastException.
                    If TypeOf (newFeeds(rr)) Is clsFeed Then
                        f_ID = DirectCast(newFeeds(rr), clsFeed).ID
                    Else
                        f_ID = DirectCast(newFeeds(rr), clsComposite).ID
                    End If


                    '-----------------------------
                    'Not already in the ration
                    'add it first
                    C.Add_Ration_Feed(newFeeds(rr), dltDM)

                    ' A new feed is absent from the baseline, so the difference is the whole
                    ' supply from dltDM of that feed divided by dltDM: its nutrient yield per unit
                    ' of dry matter in the current ration.
                    With C
                        oldTDN = .GIT.TotalAppTDN
                        old_ME = .MEng_Total_Supply
                        old_NEl = .GIT.Total_NEl
                        old_NEg = .GIT.Total_NEg
                        old_NEm = .GIT.Total_NEm
                        old_MP = .MP_Total_Supply
                        old_NH3 = .GIT.Rumen.NH3_Supply

                        oldMET = .GIT.LowerTract.AA_Abs(AA.MET) + .Reserves.Target_BCS_Loss_Rel_AA(AA.MET)
                        oldLYS = .GIT.LowerTract.AA_Abs(AA.LYS) + .Reserves.Target_BCS_Loss_Rel_AA(AA.LYS)
                        oldARG = .GIT.LowerTract.AA_Abs(AA.ARG) + .Reserves.Target_BCS_Loss_Rel_AA(AA.ARG)

                        oldTHR = .GIT.LowerTract.AA_Abs(AA.THR) + .Reserves.Target_BCS_Loss_Rel_AA(AA.THR)
                        oldLEU = .GIT.LowerTract.AA_Abs(AA.LEU) + .Reserves.Target_BCS_Loss_Rel_AA(AA.LEU)
                        oldILE = .GIT.LowerTract.AA_Abs(AA.ILE) + .Reserves.Target_BCS_Loss_Rel_AA(AA.ILE)
                        oldVAL = .GIT.LowerTract.AA_Abs(AA.VAL) + .Reserves.Target_BCS_Loss_Rel_AA(AA.VAL)
                        oldHIS = .GIT.LowerTract.AA_Abs(AA.HIS) + .Reserves.Target_BCS_Loss_Rel_AA(AA.HIS)
                        oldPHE = .GIT.LowerTract.AA_Abs(AA.PHE) + .Reserves.Target_BCS_Loss_Rel_AA(AA.PHE)
                        oldTRP = .GIT.LowerTract.AA_Abs(AA.TRP) + .Reserves.Target_BCS_Loss_Rel_AA(AA.TRP)

                        old_CHO = .GIT.Rumen.Total_FermentableCHO
                        old_NDF_fermented = .GIT.Rumen.TotalRDCB3

                        old_Starch = .GIT.Rumen.TotalRDCB1
                        old_Sugar = .GIT.Rumen.TotalRDCA4
                        old_SolFib = .GIT.Rumen.TotalRDCB2
                    End With

                    Dim Conc_Nutr As New Dictionary(Of String, Single)

                    Conc_Nutr.Add("aTDN_Conc", (oldTDN - totTDN) / dltDM)
                    Conc_Nutr.Add("ME_Conc", (old_ME - tot_ME) / dltDM)
                    Conc_Nutr.Add("NEl_Conc", (old_NEl - tot_NEl) / dltDM)
                    Conc_Nutr.Add("NEg_Conc", (old_NEg - tot_NEg) / dltDM)
                    Conc_Nutr.Add("NEm_Conc", (old_NEm - tot_NEm) / dltDM)
                    Conc_Nutr.Add("MP_Conc", (old_MP - tot_MP) / dltDM)
                    Conc_Nutr.Add("NH3_Conc", (old_NH3 - NH3) / dltDM)

                    Conc_Nutr.Add("MET_Conc", (oldMET - tot_MET) / dltDM)
                    Conc_Nutr.Add("LYS_Conc", (oldLYS - tot_LYS) / dltDM)
                    Conc_Nutr.Add("ARG_Conc", (oldARG - tot_ARG) / dltDM)

                    Conc_Nutr.Add("THR_Conc", (oldTHR - tot_THR) / dltDM)
                    Conc_Nutr.Add("LEU_Conc", (oldLEU - tot_LEU) / dltDM)
                    Conc_Nutr.Add("ILE_Conc", (oldILE - tot_ILE) / dltDM)
                    Conc_Nutr.Add("VAL_Conc", (oldVAL - tot_VAL) / dltDM)
                    Conc_Nutr.Add("HIS_Conc", (oldHIS - tot_HIS) / dltDM)
                    Conc_Nutr.Add("PHE_Conc", (oldPHE - tot_PHE) / dltDM)
                    Conc_Nutr.Add("TRP_Conc", (oldTRP - tot_TRP) / dltDM)

                    Conc_Nutr.Add("Ferm_CHO_Conc", (old_CHO - avab_CHO) / dltDM)
                    Conc_Nutr.Add("Ferm_Fiber_Conc", (old_NDF_fermented - retRDCB3) / dltDM)
                    Conc_Nutr.Add("Ferm_Starch_Conc", (old_Starch - retRDCB1) / dltDM)
                    Conc_Nutr.Add("Ferm_Sugar_Conc", (old_Sugar - retRDCA4) / dltDM)
                    Conc_Nutr.Add("Ferm_Sol_Fiber_Conc", (old_SolFib - retRDCB2) / dltDM)


                    ' The same duplicate-key rule applies: a feed ID repeated in newFeeds makes
                    ' Add throw, and the feed just added is then not removed.
                    Conc_Info.Add(f_ID, Conc_Nutr)

                    'remove the feed and put the Ration back to what it was before
                    C.Remove_Ration_Feed(f_ID)


                Next
            End If
        End If

        ' Keys are feed IDs; each maps to the same 22 nutrient keys, whichever branch ran.
        Return Conc_Info

    End Function

    ''' <summary>
    ''' Loads the saved base recipe from BaseRecipe.bin beside the executable. It returns Nothing
    ''' when the file is missing or any step fails, so callers must test for Nothing.
    ''' </summary>
    Public Function Get_Base_Recipe() As clsRecipe
        Dim filePath As String = My.Application.Info.DirectoryPath + "\BaseRecipe.bin"

        If System.IO.File.Exists(filePath) Then

            Dim objStream As System.IO.FileStream = Nothing

            Try

                objStream = System.IO.File.OpenRead(filePath)

                Dim binFormat As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder rejects types outside its allowed set during Deserialize and raises
                ' SerializationException, which the Catch below turns into Nothing.
                binFormat.Binder = New ProgramFileTypeBinder()
                ' The deserialized recipe is passed to a clsRecipe constructor with an empty
                ' second argument, and that new object is returned rather than the deserialized
                ' one.
                Dim obj As New clsRecipe(DirectCast(binFormat.Deserialize(objStream), JALNENEX.Cattle_Class_Library.clsRecipe), "")
                objStream.Close()
                Return obj
            Catch ex As Exception
                If objStream IsNot Nothing Then objStream.Close()
                Return Nothing
            End Try
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Writes Recipe to BaseRecipe.bin under Misc_Folder_Path, replacing any earlier file; a
    ''' Nothing recipe writes nothing. File and serialization errors are not caught here and reach
    ''' the caller.
    ''' </summary>
    Public Sub Serialize_Recipe_Object(ByVal Recipe As clsRecipe)

        If Not IsNothing(Recipe) Then

            Dim filePath As String = Misc_Folder_Path + "\BaseRecipe.bin"

            'FileMode.Create ~ we want to overwrite the file each time.
            Dim objStream As New System.IO.FileStream(filePath, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
            'This obejct will give us the ability to serialize our object. 
            Dim binFormat As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

            'This serializes the object and writes it to the stream. 
            binFormat.Serialize(objStream, Recipe)

            objStream.Close()

        End If
    End Sub

    ''' <summary>
    ''' Uses the same reading steps as Get_Base_Recipe but for a path the caller chooses; a missing
    ''' file, a disallowed type or any other failure gives Nothing.
    ''' </summary>
    Public Function Deserialize_Recipe_Object(ByVal FilePathName As String) As clsRecipe
        'Check if file exists
        If System.IO.File.Exists(FilePathName) Then

            Dim objStream As System.IO.FileStream = Nothing

            Try
                'Opens the file for reading
                objStream = System.IO.File.OpenRead(FilePathName)
                'Object used to deserialize the data
                Dim binFormat As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                binFormat.Binder = New ProgramFileTypeBinder()
                'Read the stream using the binary formatter
                'and copy the data to the clsRecipe object
                Dim obj As New clsRecipe(DirectCast(binFormat.Deserialize(objStream), JALNENEX.Cattle_Class_Library.clsRecipe), "")

                'Close stream
                objStream.Close()

                'Returns the object
                Return obj
            Catch ex As Exception
                If objStream IsNot Nothing Then objStream.Close()
                'An error occured. Return a nothing object
                Return Nothing
            End Try
        Else
            ' Return Nothing if the 
            ' file doesn't exist
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Serialization binder that resolves each type named in a recipe file and permits only a fixed
    ''' set, so deserialization stops with an exception at the first type outside that set.
    ''' </summary>
    Friend Class ProgramFileTypeBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim t As Type = Nothing
            ' Loading the exact assembly can fail, for instance when the named version is not
            ' present; the error is ignored so the fallback below can try.
            Try
                t = System.Reflection.Assembly.Load(assemblyName).GetType(typeName)
            Catch
            End Try
            ' Fallback lookup uses the type name plus only the assembly's simple name, dropping
            ' version, culture and key, so a file written by another build of the same assembly
            ' can still resolve.
            If t Is Nothing Then t = Type.GetType(typeName & ", " & New System.Reflection.AssemblyName(assemblyName).Name)
            If t Is Nothing OrElse Not IsAllowedType(t) Then
                Throw New System.Runtime.Serialization.SerializationException("Type not permitted in this file: " & typeName)
            End If
            Return t
        End Function

        ''' <summary>
        ''' Decides recursively: an array is judged by its element type, and a generic type needs
        ''' every type argument allowed before the type itself is checked below. E.g. List(Of
        ''' clsRecipe) passes because clsRecipe is in the class library and List sits in the core
        ''' library under System.Collections.Generic. Dictionary(Of String, Action) fails because
        ''' Action is a delegate.
        ''' </summary>
        Private Shared Function IsAllowedType(ByVal t As Type) As Boolean
            If t.IsArray Then Return IsAllowedType(t.GetElementType())
            If t.IsGenericType Then
                For Each a As Type In t.GetGenericArguments()
                    If Not IsAllowedType(a) Then Return False
                Next
            End If
            ' Any type from the assembly holding clsRecipe or from this program's own assembly is
            ' accepted at once, as are the four drawing types on the next line.
            If t.Assembly Is GetType(clsRecipe).Assembly OrElse t.Assembly Is GetType(ProgramFileTypeBinder).Assembly Then Return True
            If t Is GetType(Font) OrElse t Is GetType(FontStyle) OrElse t Is GetType(GraphicsUnit) OrElse t Is GetType(Color) Then Return True
            ' Beyond those, only core-library types (the assembly of String) are considered.
            ' Delegates are refused, and of the rest only String, value types and types in the two
            ' collections namespaces pass.
            If t.Assembly IsNot GetType(String).Assembly Then Return False
            If GetType([Delegate]).IsAssignableFrom(t) Then Return False
            If t Is GetType(String) OrElse t.IsValueType Then Return True
            Return t.Namespace = "System.Collections" OrElse t.Namespace = "System.Collections.Generic"
        End Function
    End Class
End Module
