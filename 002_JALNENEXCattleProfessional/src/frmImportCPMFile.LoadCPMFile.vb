Imports JALNENEX.Cattle_Class_Library

Partial Public Class frmImportCPMFile
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The feed value limits the import checks against, as clsFeed holds them.
    ''' </summary>
    Private Const DM_MIN As Single = 0.0000001
    Private Const CP_MAX As Integer = 300
    Private Const Prot_A_kd_MAX As Integer = 100000
    Private Const Prot_B2_kd_MAX As Integer = 25

    ''' <summary>
    ''' The optimizer constraint a feed of the imported group starts with.
    ''' </summary>
    Private Function CreateDefaultOptFeedConstraint(ByVal C As clsCattle, ByVal FeedID As String, ByVal Cost As Single) As OptimizerFeedConstraint
        Return Default_Opt_Feed_Constraint(C.AnimalType, FeedID, Cost)
    End Function

    ''' <summary>
    ''' Asks for a CPM session file (*.ssn) and reads it into the screen. The session is read as
    ''' XML: every element named like one of this screen's group values (AnimalType, Age, MilkProd,
    ''' Temp, ...) sets that value; each Feed element is a ration feed whose child elements are
    ''' named like the CPM_Feed fields; each Mix element (Name, Source and SourceID children) holds
    ''' Feed elements, each with a perAsFed child giving its share of the mix.
    ''' </summary>
    Private Sub Load_CPM_File()
        With OpenFileDialog
            .Title = RM.GetString("Open CPM File to Import")
            .Filter = RM.GetString("CPM Session Files") & " (*.ssn)|*.ssn|" & RM.GetString("All Files") & " (*.*)|*.*"
            .InitialDirectory = CPM_Files_Folder_Path
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        Load_CPM_File(OpenFileDialog.FileName)
    End Sub

    Private Sub Load_CPM_File(ByVal FileName As String)
        My.Settings.CPM_Files_Last_Path = IO.Path.GetDirectoryName(FileName)
        My.Settings.Save()

        Dim Doc As New Xml.XmlDocument
        Try
            Doc.Load(FileName)
        Catch ex As Exception
            MsgBox(RM.GetString("Error loading file.") & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, RM.GetString("Import CPM Files"))
            Exit Sub
        End Try

        RationFeeds = New List(Of CPM_Feed)
        Mixes = New List(Of CPM_Composite)
        CattleName = GetCleanGroupName(FileName)
        RecipeName = CattleName
        LocationName = CattleName

        For Each E As Xml.XmlElement In Doc.DocumentElement.SelectNodes("//*")
            Select Case E.Name
                Case "Feed"
                    If E.ParentNode.Name <> "Mix" Then RationFeeds.Add(Read_CPM_Feed(E))
                Case "Mix"
                    Dim M As New CPM_Composite(Child_Text(E, "Name"))
                    M.Source = Child_Text(E, "Source")
                    M.SourceID = Child_Text(E, "SourceID")
                    For Each F As Xml.XmlElement In E.SelectNodes("Feed")
                        M.Feeds.Add(Read_CPM_Feed(F))
                        M.perAsFed.Add(CSng(Val(Child_Text(F, "perAsFed"))))
                    Next
                    Mixes.Add(M)
                Case Else
                    ' A group value: a field of this form with the element's name.
                    If E.HasChildNodes AndAlso E.FirstChild.NodeType = Xml.XmlNodeType.Text Then
                        Dim Field As Reflection.FieldInfo = Me.GetType().GetField(E.Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        If Field IsNot Nothing AndAlso (Field.FieldType.IsValueType OrElse Field.FieldType Is GetType(String)) Then
                            Field.SetValue(Me, Convert_XML_Value(E.InnerText, Field.FieldType))
                        End If
                    End If
            End Select
        Next
        SetUp_CPM_Group()
    End Sub

    Private Function Child_Text(ByVal E As Xml.XmlElement, ByVal Name As String) As String
        Dim C As Xml.XmlNode = E.SelectSingleNode(Name)
        Return If(C Is Nothing, "", C.InnerText)
    End Function

    Private Function Convert_XML_Value(ByVal Text As String, ByVal FieldType As Type) As Object
        If FieldType Is GetType(String) Then Return Text
        If FieldType Is GetType(Boolean) Then Return Text.Trim.ToLower = "true" OrElse Text.Trim = "1"
        If FieldType Is GetType(Date) Then Return CDate(Text)
        Return Convert.ChangeType(Val(Text), FieldType)
    End Function

    ''' <summary>
    ''' A feed from an element whose children are named like the CPM_Feed fields.
    ''' </summary>
    Private Function Read_CPM_Feed(ByVal E As Xml.XmlElement) As CPM_Feed
        Dim Boxed As ValueType = New CPM_Feed
        For Each C As Xml.XmlElement In E.ChildNodes.OfType(Of Xml.XmlElement)()
            Dim Field As Reflection.FieldInfo = GetType(CPM_Feed).GetField(C.Name, Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If Field IsNot Nothing Then Field.SetValue(Boxed, Convert_XML_Value(C.InnerText, Field.FieldType))
        Next
        Return CType(Boxed, CPM_Feed)
    End Function

End Class
