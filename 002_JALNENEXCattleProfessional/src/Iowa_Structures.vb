''' <summary>
''' Holds imported laboratory feed results: FeedAnalyses wraps a list of FeedAnalysis samples, each
''' carrying a list of FdImportVal component readings. The List fields are Nothing until assigned.
''' </summary>
Public Structure CalibrateFeed
    Public Ingredient_ID As String
    Public DMFed As Single
    Public Starch As Single
    Public GPN As Single
    Public Fiber As Single
    Public FPN As Single
End Structure

Public Structure FeedAnalyses
    Public Format As String
    Public LabName As String
    Public AcctNum As String
    Public Analyses As List(Of FeedAnalysis)
End Structure

Public Structure FeedAnalysis
    Public Identifier As String
    Public Farm_Name As String
    Public Farm_ID As String
    Public Sample_Type As String
    Public Sample_No As String
    Public Sample_Date As String
    Public Description_2 As String
    Public Description_3 As String
    Public Vals As List(Of FdImportVal)
End Structure

Public Structure FdImportVal
    Public Component As String
    ''' <summary>
    ''' Typed Object, so a reading may hold a number or text.
    ''' </summary>
    Public Value As Object
    Public ImportValue As Boolean
End Structure
