' Describes one downloadable file stored in an S3 bucket and fetches it to a local folder, turning
' the transfer component's progress and state changes into this class's own events. A constructor
' picks a download or message kind and calls one selector method, which fills the title,
' description, progress message, bucket folder, file name and local destination; a third
' constructor copies those values from another instance. Download_File_From_S3 joins folder and
' name into the object key, signs a GET request and writes the file to LocalFilePathName,
' returning a status string. As the transfer proceeds, handlers on DL copy byte counts and
' remaining seconds into the public properties before raising Interval_Reached, Download_Started
' or Download_Finished, so listeners should read those properties inside their handlers.
' Cancel_Download depends on DL having been created by an earlier download call.
Imports Microsoft.VisualBasic
Imports SprightlySoftAWS.S3
Imports System.IO

''' <summary>
''' One instance describes exactly one remote file. The six descriptive properties say what to fetch
''' and where to put it, and the three counters report progress while the fetch runs.
''' </summary>
Public Class clsJALNENEX_Download_S3

    ''' <summary>
    ''' Title, Description and DownloadMsg are display text passed through RM.GetString by the
    ''' selectors. Nothing in this class reads them back.
    ''' </summary>
    Public Property Title() As String
    Public Property Description() As String
    Public Property DownloadMsg() As String
    ''' <summary>
    ''' Forms the first part of the object key, before the "/" that Download_File_From_S3 inserts,
    ''' for example "Feedbanks" or "PDFs".
    ''' </summary>
    Public Property S3_Folder() As String
    ''' <summary>
    ''' Used both as the last segment of the object key and as the local file name, so the saved
    ''' file always keeps its remote name.
    ''' </summary>
    Public Property FileName() As String
    ''' <summary>
    ''' Destination folder. It must already exist, because Download_File_From_S3 checks for it and
    ''' never creates it.
    ''' </summary>
    Public Property Download_Location() As String
    ''' <summary>
    ''' Set only when DL reports the Active state, so it stays 0 until a download has actually
    ''' begun.
    ''' </summary>
    Public Property BytesTotal() As Long
    ''' <summary>
    ''' Updated on every progress event from DL, then reported to listeners through
    ''' Interval_Reached.
    ''' </summary>
    Public Property BytesTransfered() As Long
    Public Property SecondsRemaining() As Long

    ''' <summary>
    ''' WithEvents ties the Handles clauses below to whatever object DL holds at the moment. It is
    ''' Nothing until Download_File_From_S3 assigns a new one.
    ''' </summary>
    Public WithEvents DL As DownloadEstimate
    ''' <summary>
    ''' AccessKey and SecretKey are read only when Download_File_From_S3 computes the Authorization
    ''' header for the request.
    ''' </summary>
    Private AccessKey As String = "YOUR_AWS_ACCESS_KEY"
    Private SecretKey As String = "YOUR_AWS_SECRET_KEY"

    ''' <summary>
    ''' Listeners receive Me as sender and read the byte and time properties from it. No event data
    ''' is carried in the arguments.
    ''' </summary>
    Public Event Download_Started As EventHandler
    Public Event Interval_Reached As EventHandler
    Public Event Download_Finished As EventHandler

    ''' <summary>
    ''' Pairs the start and finish events. Download_Finished is raised only after a
    ''' Download_Started, and the flag is cleared again so the instance can be reused.
    ''' </summary>
    Private DownloadStarted As Boolean = False

    ''' <summary>
    ''' Maps a download kind to its selector. Other has no selector, and any value without a Case
    ''' also leaves every descriptive property Nothing. In that case LocalFilePathName evaluates to
    ''' just "\".
    ''' </summary>
    Public Sub New(Download_Type As JALNENEX_Downloads_Enum)

        Select Case Download_Type
            Case JALNENEX_Downloads_Enum.JALNENEX_Feeds_Feedbank
                JALNENEX_Feeds_Feedbank_Selected()
            Case JALNENEX_Downloads_Enum.JALNENEX_Commercial_Feedbank
                JALNENEX_Commercial_Feedbank_Selected()
            Case JALNENEX_Downloads_Enum.JALNENEX_Tropical_Feedbank
                JALNENEX_Tropical_Feedbank_Selected()
            Case JALNENEX_Downloads_Enum.JALNENEX_EU_Feeds_Feedbank
                JALNENEX_EU_Feeds_Feedbank_Selected()
            Case JALNENEX_Downloads_Enum.Feedbank_Italia
                Feedbank_Italia_Selected()
            Case JALNENEX_Downloads_Enum.AA_Conversion_Feedbank
                AA_Conversion_Feedbank_Selected()
            Case JALNENEX_Downloads_Enum.JALNENEX_Cattle_Pro_Users_Guide
                Users_Guide_Selected()
            Case JALNENEX_Downloads_Enum.Spanish_Language_Resource_File
                Spanish_Resources_Selected()
            Case JALNENEX_Downloads_Enum.Portuguese_Language_Resource_File
                Portuguese_Resources_Selected()
            Case JALNENEX_Downloads_Enum.Japanese_Language_Resource_File
                Japanese_Resources_Selected()
            Case JALNENEX_Downloads_Enum.Chinese_Language_Resource_File
                Chinese_Resources_Selected()
            Case JALNENEX_Downloads_Enum.German_Language_Resource_File
                German_Resources_Selected()
            Case JALNENEX_Downloads_Enum.Russian_Language_Resource_File
                Russian_Resources_Selected()
            Case JALNENEX_Downloads_Enum.Italian_Language_Resource_File
                Italian_Resources_Selected()

            Case JALNENEX_Downloads_Enum.Polish_Language_Resource_File
                Polish_Resources_Selected()

            Case JALNENEX_Downloads_Enum.Other

        End Select

    End Sub
    ''' <summary>
    ''' Same pattern as the download constructor, but for the versioned quick-introduction PDFs.
    ''' With no Case Else, an unlisted message value leaves all properties Nothing.
    ''' </summary>
    Public Sub New(Message_Type As JALNENEX_Messages_Enum)

        Select Case Message_Type
            Case JALNENEX_Messages_Enum.v_4_14_Quick_Intro
                v_4_14_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_11_Quick_Intro
                v_4_11_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_10_Quick_Intro
                v_4_10_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_9_Quick_Intro
                v_4_9_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_8_Quick_Intro
                v_4_8_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_7_Quick_Intro
                v_4_7_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_6_Quick_Intro
                v_4_6_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_5_1_Quick_Intro
                v_4_5_1_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_5_Quick_Intro
                v_4_5_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_1_Quick_Intro
                v_4_1_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_4_0_Quick_Intro
                v_4_0_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_3_4_Quick_Intro
                v_3_4_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_3_4_3_Quick_Intro
                v_3_4_3_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_3_4_4_Quick_Intro
                v_3_4_4_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_3_4_7_Quick_Intro
                v_3_4_7_Quick_Intro_Selected()

            Case JALNENEX_Messages_Enum.v_3_5_Quick_Intro
                v_3_5_Quick_Intro_Selected()

        End Select

    End Sub
    ''' <summary>
    ''' Copies only the six descriptive properties. Counters, DL and the started flag are not
    ''' copied, so the new instance starts with no transfer and no event wiring of its own.
    ''' </summary>
    Public Sub New(DL As clsJALNENEX_Download_S3)
        With DL
            Title = .Title
            Description = .Description
            DownloadMsg = .DownloadMsg
            S3_Folder = .S3_Folder
            FileName = .FileName
            Download_Location = .Download_Location
        End With
    End Sub
    ''' <summary>
    ''' Joins folder and name with a backslash. For example, a location of "C:\Data" and a name of
    ''' "X.pdf" give "C:\Data\X.pdf". Download_File_From_S3 both checks the folder part of this
    ''' value and writes the file to it.
    ''' </summary>
    Public ReadOnly Property LocalFilePathName As String
        Get
            Return Download_Location & "\" & FileName
        End Get
    End Property

    ''' <summary>
    ''' Each selector overwrites all six descriptive properties. Calling a different selector on an
    ''' existing instance therefore retargets it entirely, with nothing left over from the previous
    ''' choice.
    ''' </summary>
    Public Sub JALNENEX_Feeds_Feedbank_Selected()
        Title = RM.GetString("JALNENEX Feeds Feedbank")
        Description = RM.GetString("This is the latest version of the JALNENEX Feeds feedbank.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX Feeds feedbank.")
        S3_Folder = "Feedbanks"
        FileName = "JALNENEX Feeds.jalnenex_feedbank"
        Download_Location = Feedbanks_Folder_Path
    End Sub
    Public Sub JALNENEX_Commercial_Feedbank_Selected()
        Title = RM.GetString("JALNENEX Commercial Feeds Feedbank")
        Description = RM.GetString("This is the latest version of the JALNENEX Commercial Feeds feedbank.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX Commercial Feeds feedbank.")
        S3_Folder = "Feedbanks"
        FileName = "JALNENEX Commercial.jalnenex_feedbank"
        Download_Location = Feedbanks_Folder_Path
    End Sub
    Public Sub JALNENEX_Tropical_Feedbank_Selected()
        Title = RM.GetString("JALNENEX Tropical Feeds Feedbank")
        Description = RM.GetString("This is the latest version of the JALNENEX Tropical Feeds feedbank.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX Tropical Feeds feedbank.")
        S3_Folder = "Feedbanks"
        FileName = "JALNENEX Tropical.jalnenex_feedbank"
        Download_Location = Feedbanks_Folder_Path
    End Sub
    Public Sub JALNENEX_EU_Feeds_Feedbank_Selected()
        Title = RM.GetString("JALNENEX EU Feeds Feedbank")
        Description = RM.GetString("This is the latest version of the JALNENEX EU Feeds feedbank.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX EU Feeds feedbank.")
        S3_Folder = "Feedbanks"
        FileName = "JALNENEX EU Feeds.jalnenex_feedbank"
        Download_Location = Feedbanks_Folder_Path
    End Sub
    Public Sub Feedbank_Italia_Selected()
        Title = RM.GetString("Feedbank Italia")
        Description = RM.GetString("This is the latest version of the Italian Feeds feedbank.")
        DownloadMsg = RM.GetString("Downloading the Feedbank Italia feedbank.")
        S3_Folder = "Feedbanks"
        FileName = "Feedbank Italia.jalnenex_feedbank"
        Download_Location = Feedbanks_Folder_Path
    End Sub
    ''' <summary>
    ''' Although the file sits in the same bucket folder as the feedbanks, it is saved under
    ''' Misc_Folder_Path rather than Feedbanks_Folder_Path.
    ''' </summary>
    Public Sub AA_Conversion_Feedbank_Selected()
        Title = RM.GetString("AA Conversion Feedbank")
        Description = RM.GetString("This is the latest version of the Amino Acid Conversion feedbank.")
        DownloadMsg = RM.GetString("Downloading the Amino Acid Conversion feedbank.")
        S3_Folder = "Feedbanks"
        FileName = "AA Conversion.jalnenex_feedbank"
        Download_Location = Misc_Folder_Path
    End Sub
    ''' <summary>
    ''' The guide is a .chm file kept in the "PDFs" bucket folder, and it is saved to
    ''' Documents_Folder_Path.
    ''' </summary>
    Public Sub Users_Guide_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro Users Guide")
        Description = RM.GetString("This is the latest version of the JALNENEX.Cattle.Pro Users Guide.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX Cattle.Pro Users Guide.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro Manual.chm"
        Download_Location = Documents_Folder_Path
    End Sub
    ''' <summary>
    ''' The French (Canadian), Czech and Slovak selectors are never called by either constructor.
    ''' They only take effect when a caller invokes them directly on an instance.
    ''' </summary>
    Public Sub French_Canadian_Resources_Selected()
        Title = RM.GetString("French (Canadian) Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into French (Canadian).")
        DownloadMsg = RM.GetString("Downloading the French (Canadian) Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.fr.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    ''' <summary>
    ''' Resource file names follow the pattern AMTSdotCattle.&lt;culture&gt;.resources. Spanish uses
    ''' "es", and every resource file goes to Resources_Folder_Path.
    ''' </summary>
    Public Sub Spanish_Resources_Selected()
        Title = RM.GetString("Spanish Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into Spanish.")
        DownloadMsg = RM.GetString("Downloading the Spanish Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.es.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    Public Sub Portuguese_Resources_Selected()
        Title = RM.GetString("Portuguese Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into Portuguese.")
        DownloadMsg = RM.GetString("Downloading the Portuguese Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.pt.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    Public Sub Japanese_Resources_Selected()
        Title = RM.GetString("Japanese Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into Japanese.")
        DownloadMsg = RM.GetString("Downloading the Japanese Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.ja.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    Public Sub Chinese_Resources_Selected()
        Title = RM.GetString("Chinese Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into Chinese.")
        DownloadMsg = RM.GetString("Downloading the Chinese Language Resource File.")
        S3_Folder = "Resource Files"
        ' The culture part here is "zh-Hans" rather than a two-letter code, so the saved name must
        ' match that exact culture name.
        FileName = "AMTSdotCattle.zh-Hans.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    Public Sub German_Resources_Selected()
        Title = RM.GetString("German Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into German.")
        DownloadMsg = RM.GetString("Downloading the German Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.de.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    Public Sub Russian_Resources_Selected()
        Title = RM.GetString("Russian Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into Russian.")
        DownloadMsg = RM.GetString("Downloading the Russian Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.ru.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    Public Sub Czech_Resources_Selected()
        Title = RM.GetString("Czech Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into Czech.")
        DownloadMsg = RM.GetString("Downloading the Czech Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.cs.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    Public Sub Italian_Resources_Selected()
        Title = RM.GetString("Italian Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into Italian.")
        DownloadMsg = RM.GetString("Downloading the Italian Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.it.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    Public Sub Slovak_Resources_Selected()
        Title = RM.GetString("Slovak Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into Slovak.")
        DownloadMsg = RM.GetString("Downloading the Slovak Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.sk.resources"
        Download_Location = Resources_Folder_Path
    End Sub
    Public Sub Polish_Resources_Selected()
        Title = RM.GetString("Polish Language Resource File")
        Description = RM.GetString("This file contains the most recent translations of the program into Polish.")
        DownloadMsg = RM.GetString("Downloading the Polish Language Resource File.")
        S3_Folder = "Resource Files"
        FileName = "AMTSdotCattle.pl.resources"
        Download_Location = Resources_Folder_Path
    End Sub

    ''' <summary>
    ''' Quick-intro PDFs are saved beside the running application, in
    ''' My.Application.Info.DirectoryPath, not in one of the data folders.
    ''' </summary>
    Public Sub v_3_4_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro v. 3.4 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 3.4.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 3.4 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 3.4 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_3_4_3_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro v. 3.4.3 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 3.4.3.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 3.4.3 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 3.4.3 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_3_4_4_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro v. 3.4.4 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 3.4.4.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 3.4.4 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 3.4.4 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_3_4_7_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro v. 3.4.7 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 3.4.7.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 3.4.7 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 3.4.7 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_3_5_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro v. 3.5 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 3.5.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 3.5 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 3.5 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_0_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.0 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.0.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.0 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.0 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_1_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.1 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.1.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.1 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.1 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_5_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.5 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.5.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.5 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.5 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_5_1_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.5.1 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.5.1.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.5.1 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.5.1 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_6_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.6 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.6.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.6 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.6 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_7_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.7 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.7.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.7 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.7 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_8_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.8 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.8.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.8 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.8 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_9_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.9 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.9.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.9 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.9 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_10_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.10 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.10.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.10 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.10 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_11_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.11 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.11.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.11 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.11 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub
    Public Sub v_4_14_Quick_Intro_Selected()
        Title = RM.GetString("JALNENEX.Cattle.Pro 4.14 Quick Intro")
        Description = RM.GetString("This is a quick introduction to JALNENEX.Cattle.Professional v. 4.14.")
        DownloadMsg = RM.GetString("Downloading the JALNENEX.Cattle.Pro v. 4.14 Quick Intro file.")
        S3_Folder = "PDFs"
        FileName = "JALNENEX.Cattle.Pro v. 4.14 Quick Intro.pdf"
        Download_Location = My.Application.Info.DirectoryPath
    End Sub

    ''' <summary>
    ''' Returns one of three fixed strings: "OK", "ERROR" or "LOCAL PATH ERROR". Callers must
    ''' compare against these exact values, because no exception detail is passed back.
    ''' </summary>
    Public Function Download_File_From_S3() As String
        ' Every file comes from this single bucket. Only the object key differs between downloads.
        Dim BucketName As String = "cdn.downloads.example"
        ' Bucket key is folder and name with a forward slash, for example "Feedbanks/JALNENEX
        ' Feeds.jalnenex_feedbank".
        Dim ObjectKey = S3_Folder & "/" & FileName
        ' Checks only the folder part of LocalFilePathName. If the folder is missing, no request
        ' is sent, DL keeps its previous value and no events are raised.
        If Directory.Exists(Path.GetDirectoryName(LocalFilePathName)) Then
            ' A fresh transfer object is made on each call. Because DL is WithEvents, assigning it
            ' moves the handlers off the old object and onto the new one. DownloadStarted is not
            ' reset here, so a previous run left in the Active state will not produce a second
            ' Start/Finish pairing.
            DL = New DownloadEstimate
            ' Builds the request address from the host, the bucket and the key assembled above.
            ' The empty final argument adds nothing to the address.
            Dim resource = DL.BuildS3RequestURL(True, "s3.amazonaws.com", BucketName, ObjectKey, "")
            Dim method = "GET"
            Dim headers As New Dictionary(Of String, String)
            ' The "r" format gives an RFC 1123 string labelled GMT, and UtcNow makes that label
            ' true. This header must be present before signing, because S3 request signing
            ' includes x-amz- headers in the signed text.
            headers.Add("x-amz-date", DateTime.UtcNow.ToString("r"))
            ' The signature is computed over the resource, the method and the headers gathered so
            ' far, so any header added to the dictionary before this line changes the signature.
            Dim AuthKey = DL.GetS3AuthorizationValue(resource, method, headers, AccessKey, SecretKey)
            ' Added after signing so that the Authorization value itself is not part of the text
            ' it signs.
            headers.Add("Authorization", AuthKey)
            ' Progress and state events from DL fire during this transfer. Any result other than
            ' True is reported as "ERROR", with no further detail.
            If DL.DownloadFile(resource, method, headers, LocalFilePathName, False) = True Then
                Return "OK"
            Else
                Return "ERROR"
            End If
        Else
            ' Returned without touching the network when Download_Location, or a path derived from
            ' it, names a folder that does not exist.
            Return "LOCAL PATH ERROR"
        End If
    End Function
    ''' <summary>
    ''' Meaningful only after Download_File_From_S3 has created DL. Before the first download DL is
    ''' Nothing, and after a missing-folder return it still refers to the previous transfer.
    ''' </summary>
    Public Sub Cancel_Download()
        DL.Abort()
    End Sub
    ''' <summary>
    ''' Both progress events from DL are handled the same way. The values are copied first, so a
    ''' listener reading them in Interval_Reached sees the latest figures.
    ''' </summary>
    Private Sub DL_ProgressChangedEvent() Handles DL.ProgressChangedEvent
        Me.BytesTransfered = DL.BytesTransfered
        Me.SecondsRemaining = DL.SecondsRemaining
        RaiseEvent Interval_Reached(Me, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Same handling as the progress-changed event, so listeners cannot tell the two sources apart.
    ''' </summary>
    Private Sub DL_ProgressUpdateEvent() Handles DL.ProgressUpdateEvent
        Me.BytesTransfered = DL.BytesTransfered
        Me.SecondsRemaining = DL.SecondsRemaining
        RaiseEvent Interval_Reached(Me, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Turns DL's state changes into start and finish events. States other than Active and Inactive
    ''' are ignored.
    ''' </summary>
    Private Sub DL_StateChangedEvent() Handles DL.StateChangedEvent
        If DL.State = State.Active Then
            ' BytesTotal is captured before Download_Started is raised, so a listener can size a
            ' progress display from it inside that handler.
            Me.BytesTotal = DL.BytesTotal
            RaiseEvent Download_Started(Me, EventArgs.Empty)
            ' The flag is set after raising the event, so a handler that tests for a running
            ' download during Download_Started will not yet see it set.
            DownloadStarted = True
        ElseIf DL.State = State.Inactive Then
            ' An Inactive state with no preceding Active, for example a transfer that never
            ' started, raises no Download_Finished.
            If DownloadStarted = True Then
                RaiseEvent Download_Finished(Me, EventArgs.Empty)
                ' Clearing the flag means a later Active state on a new DL starts a fresh
                ' Start/Finish pair.
                DownloadStarted = False
            End If
        End If
    End Sub

End Class
