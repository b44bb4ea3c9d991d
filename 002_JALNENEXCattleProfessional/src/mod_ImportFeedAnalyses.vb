' Reads a feed-analysis XML file node by node and builds a FeedAnalyses collection tagged with the
' JALNENEX format. Element start tags set which field the next text node fills: LabName and
' AcctNum text goes to the collection, while a Feed start tag creates a new sample that collects
' later text until its end tag adds it to the list. Other element names become component values.
' These are converted to the current culture's decimal separator and kept only when the tag has a
' known label and the sample already has a farm name or identifier.
Option Explicit On

Imports System.Xml

Partial Module mod_ImportFeedAnalyses

#Region "Import Feed Data"

    ''' <summary>
    ''' Imports data in an XML format that JALNENEX uses for cattle. Each node contains values for expected nutrients in our desired nutrients to report.
    ''' </summary>
    ''' <param name="FileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ImportFeedData_JALNENEX_Format(ByVal FileName As String) As FeedAnalyses
        Dim Settings As New XmlReaderSettings()

        Dim Val As FdImportVal
        Dim Samp As FeedAnalysis = Nothing
        Dim s As New FeedAnalyses
        Dim xtr As XmlTextReader = Nothing

        Dim curElement As String = ""
        Dim curValue As String = ""

        Try
            xtr = New System.Xml.XmlTextReader(FileName)
            ' Clearing the resolver stops the reader from fetching external DTDs or entities that
            ' the file references.
            xtr.XmlResolver = Nothing
        Catch ex As Exception
        End Try

        s.Format = "JALNENEX"
        s.Analyses = New List(Of FeedAnalysis)

        Try
        Do While xtr.Read

            Select Case xtr.NodeType

                Case XmlNodeType.Document
                    If xtr.Value <> "JALNENEX_Cattle_Feeds" Then
                        Exit Function
                    End If

                Case XmlNodeType.Element
                    If xtr.Name <> "JALNENEX_Cattle_Feeds" Then
                        If xtr.Name = "LabName" Then
                            curElement = "Lab Name"
                        ElseIf xtr.Name = "AcctNum" Then
                            curElement = "Account Number"
                        ElseIf xtr.Name = "Feed" Then
                            ' Farm name and identifier start empty, so component values read
                            ' before either is filled are dropped by the check further down.
                            Samp = New FeedAnalysis
                            Samp.Farm_Name = ""
                            Samp.Identifier = ""
                            Samp.Vals = New List(Of FdImportVal)
                        Else
                            curElement = xtr.Name
                        End If
                    End If

                Case XmlNodeType.EndElement
                    If xtr.Name = "Feed" Then
                        ' A sample joins the collection only when its Feed end tag is reached, so
                        ' a file cut off mid-feed loses that sample.
                        s.Analyses.Add(Samp)
                    End If

                Case XmlNodeType.Text

                    curValue = xtr.Value
                    Select Case curElement
                        Case "Lab Name"
                            s.LabName = curValue

                        Case "Account Number"
                            s.AcctNum = curValue

                        Case "Farm Name", "FarmName"
                            Samp.Farm_Name = curValue

                        Case "Identifier"
                            Samp.Identifier = curValue

                        Case "Sample_ID"
                            Samp.Sample_No = curValue

                        Case "Sample_Date"
                            Samp.Sample_Date = curValue

                        Case Else
                            Val = New FdImportVal
                            Val.Component = curElement

                            'Convert numbers that are using periods as delimiters into locale-specific formats.
                            Dim Culture As New Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.Name, False)
                            If Culture.IsNeutralCulture = False Then
                                If Culture.NumberFormat.NumberDecimalSeparator <> "." Then
                                    ' For example, in a culture that uses a comma, "12.5" becomes
                                    ' "12,5" so IsNumeric and CSng read it as 12.5.
                                    curValue = curValue.Replace(".", Culture.NumberFormat.NumberDecimalSeparator)
                                End If
                            End If

                            ' Non-numeric text leaves Value and ImportValue at their defaults, yet
                            ' the entry can still be added below.
                            If IsNumeric(curValue) Then
                                Val.Value = CSng(curValue)
                                Val.ImportValue = True
                            End If

                            If GetLabelFromTag_JALNENEX_Format(curElement) <> "" Then
                                If Samp.Farm_Name <> "" Or Samp.Identifier <> "" Then
                                    Samp.Vals.Add(Val)
                                End If
                            End If
                    End Select

                    ' Clearing the name means a later text node with no new start tag is not filed
                    ' under the previous element.
                    curElement = ""

            End Select

        Loop
        Finally
            ' This also runs on the early Exit Function, so the reader is closed either way.
            If xtr IsNot Nothing Then xtr.Close()
        End Try
        ImportFeedData_JALNENEX_Format = s
    End Function

#End Region

End Module
