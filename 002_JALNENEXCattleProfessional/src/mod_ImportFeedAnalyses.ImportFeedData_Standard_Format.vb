' Reads a lab feed-analysis XML file in the standard layout into a FeedAnalyses collection, then
' maps lab tags and values onto the program's own labels and bases. ImportFeedData_Standard_Format
' reads the elements once, forward only. Descriptive elements fill a current FeedAnalysis, and
' numeric result elements are collected into it until the closing Sample_Data tag commits it. It
' then prunes competing NDF, sugar and SP entries.
' Get_dotPro_Analysis_Tag_From_Tag_Standard_Format renames a source tag.
' Convert_Analysis_Value_To_dotPro_Format_From_Tag_Standard_Format rescales its value, often
' against CP, NDF or SP_CP passed in by the caller, and returns -999 when that reference is not
' above zero.
Partial Module mod_ImportFeedAnalyses

    Public Function ImportFeedData_Standard_Format(FileName As String) As FeedAnalyses
        Dim xmlReaderSettings As New System.Xml.XmlReaderSettings()

        Dim TemVal As FdImportVal
        ' Holds the sample being built; each opening Sample_Data replaces it with a fresh object,
        ' so fields read outside a sample block land on whatever object is current.
        Dim TemAnalysis As New FeedAnalysis
        Dim TemAnalyses As New FeedAnalyses
        Dim reader As System.Xml.XmlTextReader = Nothing

        Dim TagName As String = ""
        Dim TagVal As String = ""
        Dim TagUnit As String = ""

        ' Setting XmlResolver to Nothing stops the reader from resolving external resources, such
        ' as DTDs or entities, that the file references.
        reader = New System.Xml.XmlTextReader(FileName)
        reader.XmlResolver = Nothing
        TemAnalyses.Format = "Standard"
        TemAnalyses.Analyses = New List(Of FeedAnalysis)

        Try
        ' Only Element and EndElement nodes matter: opening elements carry the data in attributes,
        ' and the closing Sample_Data element commits the current sample.
        Do While reader.Read()
            TagName = ""
            TagVal = ""
            If reader.NodeType = System.Xml.XmlNodeType.Element Then

                TagName = reader.Name
                ' GetAttribute returns Nothing when the element has no Value attribute, so
                ' container elements such as Result_Data or Result reach Case Else with no value
                ' and are skipped there.
                TagVal = reader.GetAttribute("Value")
                TagUnit = reader.GetAttribute("unit")
                '                <element name="Lab_Name"
                '                <Sample_Data
                '                <element name="Desc_1"
                '                 name="identifier"
                '             <element name="Name"
                '            <element name="Type"
                '            <element name="datesampled"
                '                <element name="Sample_No"
                '            </Sample_Data>
                '                <element name="Desc_2"
                '                <element name="Desc_3"
                '                <Result_Data>
                '                    <Result type="DM">
                '                    <Result_Array /> 
                '            < replicate value="1">
                '                        <Res unit="%">24.10</Res> 
                '                </ replicate>
                '            </Result_Array> 
                '            </Result>

                Select Case TagName

                    ' The lab name belongs to the whole collection, not to one sample.
                    Case "Lab_Name"
                        TemAnalyses.LabName = TagVal

                    ' Starts a new sample with empty text fields and an empty value list; the
                    ' previous object was already added to Analyses at its closing tag.
                    Case "Sample_Data"
                        TemAnalysis = New FeedAnalysis
                        TemAnalysis.Identifier = ""
                        TemAnalysis.Farm_Name = ""
                        TemAnalysis.Farm_ID = ""
                        TemAnalysis.Sample_Type = ""
                        TemAnalysis.Sample_No = ""
                        TemAnalysis.Sample_Date = ""
                        TemAnalysis.Description_2 = ""
                        TemAnalysis.Description_3 = ""
                        TemAnalysis.Vals = New List(Of FdImportVal)

                    ' Two tag spellings feed the same field; a later tag in the same sample
                    ' overwrites an earlier one.
                    Case "Desc_1", "Identifier"
                        If IsNothing(TemAnalysis) Then
                            'Ignore
                        Else : TemAnalysis.Identifier = TagVal
                        End If

                    Case "Name"
                        If IsNothing(TemAnalysis) Then
                            'Ignore
                        Else : TemAnalysis.Farm_Name = TagVal
                        End If

                    Case "Type"

                        If IsNothing(TemAnalysis) Then
                            'Ignore
                        Else : TemAnalysis.Sample_Type = TagVal
                        End If

                    Case "Sample_No"

                        If IsNothing(TemAnalysis) Then
                            'Ignore
                        Else : TemAnalysis.Sample_No = TagVal
                        End If

                    ' Either a sampling date or a printed date fills Sample_Date; whichever comes
                    ' last in the sample wins.
                    Case "datesampled", "Date_Printed"

                        If IsNothing(TemAnalysis) Then
                            'Ignore
                        Else : TemAnalysis.Sample_Date = TagVal
                        End If

                    Case "Desc_2"
                        If IsNothing(TemAnalysis) Then
                            'Ignore
                        Else : TemAnalysis.Description_2 = TagVal
                        End If

                    Case "Desc_3"
                        If IsNothing(TemAnalysis) Then
                            'Ignore
                        Else : TemAnalysis.Description_3 = TagVal
                        End If

                    ' Every other element is treated as a possible result, with the element name
                    ' itself used as the component tag.
                    Case Else
                        TemVal = New FdImportVal
                        TemVal.Component = TagName
                        If IsNothing(TagVal) Then
                            'Ignore empty value entries
                        Else
                            ' Passing False for useUserOverride takes the culture's default
                            ' separator and ignores user customisations. Example: with the file
                            ' setting "." and a culture that uses ",", "24.10" becomes "24,10", so
                            ' IsNumeric and CSng parse it under the current culture.
                            Dim CI As New System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.Name, False)
                            If CI.NumberFormat.NumberDecimalSeparator = My.Settings.Lab_Analysis_File_Decimal_Separator Then
                                'No change
                            Else
                                Try
                                    TagVal = TagVal.Replace(My.Settings.Lab_Analysis_File_Decimal_Separator, CI.NumberFormat.NumberDecimalSeparator)
                                Catch ex As Exception
                                End Try
                            End If

                            ' Values that still fail to parse are kept as entries, but this step
                            ' sets neither Value nor ImportValue for them.
                            If IsNumeric(TagVal) Then
                                TemVal.Value = CSng(TagVal)
                                TemVal.ImportValue = True
                            End If

                            Dim LabLabel As String = ""
                            Dim LabToBase As String = ""
                            ' Looks up the lab label for this tag. An empty label means the entry
                            ' is dropped, and so is any value read while the current sample has
                            ' neither a name nor an identifier.
                            Get_Label_Units_From_Tag__Standard_Format(TagName, LabLabel, LabToBase)

                            'Only import if the lab actually measured this and at valid conditions.
                            If Not LabLabel = "" AndAlso (Not TemAnalysis.Farm_Name = "" Or Not TemAnalysis.Identifier = "") Then
                                TemAnalysis.Vals.Add(TemVal)
                            End If

                        End If

                End Select


            Else
                If reader.NodeType = System.Xml.XmlNodeType.EndElement Then
                    If reader.Name = "Sample_Data" Then
                        ' A sample is committed only here, so an analysis whose closing tag is
                        ' never read is not returned.
                        TemAnalyses.Analyses.Add(TemAnalysis)
                    End If
                End If
            End If

        Loop

        Finally
            ' The reader is closed even if parsing throws; the exception still propagates to the
            ' caller.
            reader.Close()
        End Try


        'Clean up ambiguous duplicate importables within each analysis
        For t = 0 To TemAnalyses.Analyses.Count - 1
            ' Each index holds the last position whose value is above zero. A value of -1 means
            ' the entry is absent or not positive, so zero entries never trigger a removal.
            Dim idx_uNDFom As Integer = -1
            Dim idx_aNDF As Integer = -1
            Dim idx_NDF As Integer = -1
            Dim idx_EE As Integer = -1
            Dim idx_Sugar_WSC As Integer = -1

            For c = 0 To TemAnalyses.Analyses(t).Vals.Count - 1
                Select Case TemAnalyses.Analyses(t).Vals(c).Component
                    Case "aNDFom"
                        If TemAnalyses.Analyses(t).Vals(c).Value > 0 Then idx_uNDFom = c

                    Case "aNDF"
                        If TemAnalyses.Analyses(t).Vals(c).Value > 0 Then idx_aNDF = c

                    Case "NDF"
                        If TemAnalyses.Analyses(t).Vals(c).Value > 0 Then idx_NDF = c

                    Case "Sugar_ESC"
                        If TemAnalyses.Analyses(t).Vals(c).Value > 0 Then idx_EE = c

                    Case "Sugar_WSC"
                        If TemAnalyses.Analyses(t).Vals(c).Value > 0 Then idx_Sugar_WSC = c

                End Select
            Next

            ' The preference order is aNDFom, then aNDF, then NDF: the best one present is kept
            ' and the others are removed.
            If idx_uNDFom >= 0 Then
                If idx_aNDF >= 0 Then
                    If idx_NDF >= 0 Then
                        'Three versions of NDF - trim to oNDF.
                        If idx_aNDF > idx_NDF Then
                            ' The higher index is removed first so that the lower index still
                            ' points at the same entry after the list shifts.
                            TemAnalyses.Analyses(t).Vals.RemoveAt(idx_aNDF)
                            TemAnalyses.Analyses(t).Vals.RemoveAt(idx_NDF)
                        Else
                            TemAnalyses.Analyses(t).Vals.RemoveAt(idx_NDF)
                            TemAnalyses.Analyses(t).Vals.RemoveAt(idx_aNDF)
                        End If

                        ' The sugar indices move down once for each removed entry that sat before
                        ' them. Example: NDF 0, aNDF 1, aNDFom 2, Sugar_ESC 3, Sugar_WSC 4 leaves
                        ' aNDFom 0, Sugar_ESC 1, Sugar_WSC 2.
                        If idx_EE > idx_aNDF Then idx_EE -= 1
                        If idx_EE > idx_NDF Then idx_EE -= 1

                        If idx_Sugar_WSC > idx_aNDF Then idx_Sugar_WSC -= 1
                        If idx_Sugar_WSC > idx_NDF Then idx_Sugar_WSC -= 1

                    Else
                        'Two versions of NDF - trim to oNDF.
                        TemAnalyses.Analyses(t).Vals.RemoveAt(idx_aNDF)
                        If idx_EE > idx_aNDF Then idx_EE -= 1
                        If idx_Sugar_WSC > idx_aNDF Then idx_Sugar_WSC -= 1
                    End If
                Else
                    If idx_NDF >= 0 Then
                        'Two versions of NDF - trim to oNDF.
                        TemAnalyses.Analyses(t).Vals.RemoveAt(idx_NDF)
                        If idx_EE > idx_NDF Then idx_EE -= 1
                        If idx_Sugar_WSC > idx_NDF Then idx_Sugar_WSC -= 1
                    Else
                        'Good
                    End If
                End If
            Else
                If idx_aNDF >= 0 Then
                    If idx_NDF >= 0 Then
                        'Two versions of NDF - trim to oNDF.
                        TemAnalyses.Analyses(t).Vals.RemoveAt(idx_NDF)
                        If idx_EE > idx_NDF Then idx_EE -= 1
                        If idx_Sugar_WSC > idx_NDF Then idx_Sugar_WSC -= 1
                    Else
                        'Good
                    End If
                Else
                    'Good
                End If
            End If

            ' When both sugar entries are positive, the setting picks one. True keeps Sugar_WSC
            ' and drops Sugar_ESC, whose position is held in idx_EE; false does the reverse. Both
            ' indices already account for the NDF removals above.
            If My.Settings.ImportFeedAnalysis_Use_Sugar_WSC_If_Available Then
                If idx_Sugar_WSC >= 0 And idx_EE >= 0 Then TemAnalyses.Analyses(t).Vals.RemoveAt(idx_EE)
            Else
                If idx_Sugar_WSC >= 0 And idx_EE >= 0 Then TemAnalyses.Analyses(t).Vals.RemoveAt(idx_Sugar_WSC)
            End If

        Next


        'Clean up ambiguous duplicate importables within each analysis
        For t = 0 To TemAnalyses.Analyses.Count - 1
            ' A second pass over the already pruned lists resolves SP duplicates.
            Dim idx_SP_CP As Integer = -1
            Dim idx_SP As Integer = -1

            For c = 0 To TemAnalyses.Analyses(t).Vals.Count - 1
                Select Case TemAnalyses.Analyses(t).Vals(c).Component
                    Case "SP_CP"
                        If TemAnalyses.Analyses(t).Vals(c).Value > 0 Then idx_SP_CP = c

                    Case "SP"
                        If TemAnalyses.Analyses(t).Vals(c).Value > 0 Then idx_SP = c

                End Select
            Next

            ' SP is dropped only when both SP_CP and SP are positive; either one on its own is
            ' kept.
            If idx_SP_CP >= 0 And idx_SP >= 0 Then
                'Two versions of SP - trim to SP_CP.
                'Leave this!
                TemAnalyses.Analyses(t).Vals.RemoveAt(idx_SP)
            Else
                'Good.  Keep them both in case next analysis has something to fill in the other later.
            End If
        Next

        ' Analyses keep their file order, and each value list keeps file order apart from the
        ' removed entries.
        Return TemAnalyses

    End Function

    ''' <summary>
    ''' Maps a source tag to the label under which its converted value is stored. Tags with no
    ''' mapping, such as DON, are returned unchanged by Case Else.
    ''' </summary>
    Public Function Get_dotPro_Analysis_Tag_From_Tag_Standard_Format(Tag As String, CP As Single, NDF As Single, EE As Single) As String

        Get_dotPro_Analysis_Tag_From_Tag_Standard_Format = ""

        Select Case Tag

            Case "SP"
                Return "SP_CP"

            Case "ADF_NDF"
                Return "ADF"

            Case "ADICP"
                Return "ADICP_CP"

            Case "NDICP"
                Return "NDICP_CP"

            Case "Lignin"
                Return "Lignin_NDF"

            Case "VitAIUkg", "VitAIUlb"
                Return "VitA_KIU_kg"

            Case "VitDIUkg", "VitDIUlb"
                Return "VitD_KIU_kg"

            Case "VitEIUlb"
                Return "VitE_IU_kg"

            Case "uNDFom_IV_12", "uNDFDom_IV_12hr"
                Return "NDFDom_IV_12hr"

            Case "uNDFom_IV_30", "uNDFDom_IV_30hr"
                Return "NDFDom_IV_30hr"

            Case "uNDFom_IV_72", "uNDFDom_IV_72hr"
                Return "NDFDom_IV_72hr"

            Case "uNDFom_IV_120", "uNDFDom_IV_120hr"
                Return "NDFDom_IV_120hr"

            Case "uNDFom_IV_240", "uNDFDom_IV_240hr"
                Return "NDFDom_IV_240hr"

                'Note Analyses standard labels contain the D.M. basis HERE and HERE ONLY.
            Case "NELMcallb"
                Return "NELMcalkg"

            Case "NEMMcallb"
                Return "NEMMcalkg"

            Case "NEGMcallb"
                Return "NEGMcalkg"

            Case "TFA"
                Return "TFA_DM"

            Case "RUP_CP"
                Return "RUP"

            Case "NH3CPE"
                Return "NPN"

            Case Else
                Return Tag
        End Select

    End Function

    ''' <summary>
    ''' Rescales a value to fit the label given by Get_dotPro_Analysis_Tag_From_Tag_Standard_Format.
    ''' Ratios against CP, NDF or SP_CP need that reference above zero; otherwise -999 is returned
    ''' instead.
    ''' </summary>
    Public Function Convert_Analysis_Value_To_dotPro_Format_From_Tag_Standard_Format(Tag As String, AnalysisVal As Single, CP As Single, NDF As Single, EE As Single, SP_CP As Single) As Single

        Convert_Analysis_Value_To_dotPro_Format_From_Tag_Standard_Format = -999

        Select Case Tag

            ' Example: SP 12 with CP 20 gives 12 / 0.2 = 60, expressing the value relative to CP.
            ' ADICP and NDICP below use the same division.
            Case "SP"
                If CP > 0 Then
                    Return AnalysisVal / (CP / 100)
                Else
                    Return -999
                End If

            ' This case multiplies instead of dividing: ADF_NDF 60 with NDF 40 gives 60 * 0.4 =
            ' 24.
            Case "ADF_NDF"
                If NDF > 0 Then
                    Return AnalysisVal * (NDF / 100)
                Else
                    Return -999
                End If

            Case "ADICP"
                If CP > 0 Then
                    Return AnalysisVal / (CP / 100)
                Else
                    Return -999
                End If

            Case "NDICP"
                If CP > 0 Then
                    Return AnalysisVal / (CP / 100)
                Else
                    Return -999
                End If

            ' Example: Lignin 3 with NDF 40 gives 3 / 0.4 = 7.5.
            Case "Lignin"
                If NDF > 0 Then
                    Return AnalysisVal / (NDF / 100)
                Else
                    Return -999
                End If

            ' IU values are divided by 1000, and the per-lb forms are further multiplied by
            ' KGtoLBS.
            Case "VitAIUkg"
                Return AnalysisVal / 1000 '1,000 IU/kg for 1 KIU/kg
            Case "VitAIUlb"
                Return AnalysisVal / 1000 * KGtoLBS '1,000 IU/kg for 1 KIU/kg

            Case "VitDIUkg"
                Return AnalysisVal / 1000 '1,000 IU/kg for 1 KIU/kg
            Case "VitDIUlb"
                Return AnalysisVal / 1000 * KGtoLBS '1,000 IU/kg for 1 KIU/kg

            Case "VitEIUlb"
                Return AnalysisVal * KGtoLBS

            ' Turns the lab value into 100 minus its share of NDF: value 12 with NDF 40 gives 100
            ' - 12 / 0.4 = 70. The other hour variants repeat the same formula.
            Case "uNDFom_IV_12", "uNDFDom_IV_12hr"
                If NDF > 0 Then
                    Return 100 - AnalysisVal / (NDF / 100)
                Else
                    Return -999
                End If

            Case "uNDFom_IV_30", "uNDFDom_IV_30hr"
                If NDF > 0 Then
                    Return 100 - AnalysisVal / (NDF / 100)
                Else
                    Return -999
                End If

            Case "uNDFom_IV_72", "uNDFDom_IV_72hr"
                If NDF > 0 Then
                    Return 100 - AnalysisVal / (NDF / 100)
                Else
                    Return -999
                End If

            Case "uNDFom_IV_120", "uNDFDom_IV_120hr"
                If NDF > 0 Then
                    Return 100 - AnalysisVal / (NDF / 100)
                Else
                    Return -999
                End If

            Case "uNDFom_IV_240", "uNDFDom_IV_240hr"
                If NDF > 0 Then
                    Return 100 - AnalysisVal / (NDF / 100)
                Else
                    Return -999
                End If

                'Note Analyses reuire an as-fed pro basis
            Case "NELMcallb"
                ' The per-lb net energy values are scaled by KGtoLBS to match the per-kg labels
                ' they are renamed to.
                Return AnalysisVal * KGtoLBS

            Case "NEMMcallb"
                Return AnalysisVal * KGtoLBS

            Case "NEGMcallb"
                Return AnalysisVal * KGtoLBS

            ' Example: RUP_CP 35 with CP 20 gives 35 * 0.2 = 7.
            Case "RUP_CP"
                If CP > 0 Then
                    Return AnalysisVal * (CP / 100)
                Else
                    Return -999
                End If

            ' Both CP and SP_CP must be positive. Example: 2 with CP 20 and SP_CP 50 gives 2 / 0.2
            ' / 0.5 = 20.
            Case "NH3CPE"
                If CP > 0 And SP_CP > 0 Then
                    Return AnalysisVal / (CP / 100) / (SP_CP / 100)
                Else
                    Return -999
                End If

            ' DON is multiplied by 1000 and keeps its tag, because the tag mapping leaves it
            ' unchanged.
            Case "DON"
                Return AnalysisVal * 1000

            ' Any other tag keeps its value unchanged, including TFA, even though its label is
            ' renamed.
            Case Else
                Return AnalysisVal

        End Select

    End Function

End Module
