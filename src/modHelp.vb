''' <summary>
''' Serves help as small HTML pages cached as files in Helpfolder(), plus one helper that writes a
''' demo database definition file. ShowHelpTopic reuses a topic's page if its file exists. Otherwise
''' it picks the body text by matching the topic name in a Select Case and passes it to
''' CreateHelpPage, which wraps it in a fixed page frame and writes the file. In both cases the
''' resulting path is then assigned to Help.HELPPage. CreateAllInfoPages and CreateInfoPage rewrite
''' the longer specification page through the same writer, and EmptyHelpfolder deletes the cache so
''' that ShowHelpTopic rebuilds pages. CreateDemoDBDef writes a key=value definition under
''' VGFileFolder whose table and field names follow that specification page.
''' </summary>
Module modHelp


    ''' <summary>
    ''' Returns nothing; its only effects are a possible new .html file and the Help.HELPPage
    ''' assignment. The same topic name serves three purposes: it is the Select Case key, the file
    ''' name, and the page title and heading written by CreateHelpPage.
    ''' </summary>
    Public Sub ShowHelpTopic(topicname As String)
        ' An existing page is reused as it stands, so text changed in the Select Case below only
        ' shows once the old .html file is gone, for example after EmptyHelpfolder. Helpfolder()
        ' is joined straight to the topic name, so it must end with a path separator. For example,
        ' a folder ending in "\Help\" and the topic "Exit" give "\Help\Exit.html".
        If IO.File.Exists(Helpfolder() & topicname & ".html") Then

        Else
            ' This value survives only when no Case matches. CreateInfoPage's default differs by
            ' its missing full stop, so the two not-found pages can be told apart.
            Dim helptext As String = "Topic not found."
            ' Tip and EndTip wrap a short note in the tip style and are always used as a pair
            ' around the note text. Change both together.
            Dim Tip As String = "<P><B><i><font face='tahoma' size='2'>Tip....</B></P><P>"

            ' Tip leaves an open paragraph, italic run and font run that EndTip closes. Any note
            ' text placed between the two is rendered in the smaller tahoma tip style, inside the
            ' arial font block that CreateHelpPage opens around the whole body.
            Dim EndTip As String = "</font></P></i>"

            ' Each Case label must match, character for character, the topic name passed by the
            ' caller. That name is also used as the file name and as the page heading.
            Select Case topicname

                ' The welcome topic is built by appending to helptext line by line, so the order
                ' of these statements is the order of the paragraphs on the page.
                Case "VelneBex"
                    helptext = "<P>Welcome to VelneBex.</P>"
                    helptext = helptext & "<P>A complete geological database management tool.</P>"
                    helptext = helptext & "<P>This help window is web enabled and some help topics have external links to web pages. Please download and read the documentation from the links below. </P>"
                    ' target='_blank' asks the browser to open the support site in a new window
                    ' rather than replacing the help page itself.
                    helptext = helptext & "<P>Web based support and documentation is available from <a href='http://www.support.example/' target='_blank'>here</a>.</P>"
                    ' In a mailto link the subject is URL-encoded, so each %20 becomes a space
                    ' when the mail client fills in the subject line.
                    helptext = helptext & "<P><a href=""mailto:helpdesk@support.example?subject=Visual%20Syralor%20Licence%20Request"">Click Here to Request Licencing Information</a></P>"
                    ' Inside the HTML attribute, &amp; decodes to a plain & that separates the
                    ' subject and body parameters of the mailto link. A bare & would also usually
                    ' work, but the escaped form is valid HTML.
                    helptext = helptext & "<P><a href=""mailto:helpdesk@support.example?subject=Visual%20Syralor%20Support%20Request&amp;body=Please%20describe%20your%20issue%20here."">Click Here to Request Support</a></P>"
                    ' The welcome page ends with a tip, so on the welcome page the tip markup is
                    ' the last thing before the footer that CreateHelpPage appends.
                    helptext = helptext & Tip & "This help window will display help, tips and assistance on all of the functions and options available as soon as you click on them with your mouse" & EndTip

                ' Top-level menu topics carry a single plain sentence with no paragraph tags.
                ' CreateHelpPage still places the text inside its font block, so the text keeps
                ' the same small arial style.
                Case "File"
                    helptext = "Database creation and connection commands. <BR>File import and export commands."

                Case "Help"
                    helptext = "Help functions - displays this window!"

                Case "Window"
                    helptext = "Enables switching between open windows within the application."

                Case "Edit"
                    helptext = "Database editing functions."

                Case "View"
                    helptext = "Viewing options for the current window."

                Case "Tools"
                    helptext = "Configuration options and tools."

                ' The plain first sentence is followed by a Tip whose own <P> opens a new
                ' paragraph, so no explicit break is needed between them.
                Case "Add Borehole"
                    helptext = "Add a new borehole to the database. The project name and the borehole name are required entries. The end of hole depth should be also be entered as it is required to perform various other functions."
                    ' The tip relies on text ordering of names. "XX10" sorts before "XX2" because
                    ' '1' precedes '2' at the third character, whereas "XX002" and "XX010" compare
                    ' correctly because both have three digits.
                    helptext = helptext & Tip & "Padding the borehole number with zeros in front of the number will cause the boreholes sort correctly, ie use XX001,XX002 instead of XX1,XX2." & EndTip

                Case "Data Editing Grid"
                    helptext = "Editing and data manipulation functions."

                Case "DMS Calculator"
                    helptext = "A calculator for converting between degrees, minutes and seconds, and decimal degrees."

                Case "Calculators"
                    helptext = "Dockable calculators for common geological calculations."

                ' The first part is wrapped in <P> so that the Tip appended on the next line
                ' starts below it.
                Case "Database Explorer"
                    helptext = "<P>The database explorer allows you to view all the boreholes and projects in the database, view and edit data, and create and view graphical borehole logs.</P>"
                    helptext = helptext & Tip & "Right click on a project, borehole or datatable to view the options available" & EndTip

                ' The long description is one paragraph without tags; the Tip appended below
                ' supplies the paragraph break.
                Case "Graphical Log"
                    helptext = "A graphical log allows you to view any interval data on a borehole log, displayed either as a description, a legend or a bar chart. Right click on the log sheet to Add, Delete or Insert a column. Logs may also be printed to any available printer."
                    helptext = helptext & Tip & "Download and install a PDF writer such as CutePDF to be able to create permanent copies of the logs." & EndTip

                ' These topics are one sentence each; changing the wording only affects pages not
                ' yet cached in the help folder.
                Case "Database Connection Wizard"
                    helptext = "The Database Connection Wizard will guide you through the process of connecting to an existing VelneBex format database. Supported databases include MSAccess (preferred option), MySQL, SQL Server and ODBC databases."

                Case "Select Database"
                    helptext = "This function displays a list of databases that you can connect to."

                ' This page mixes a <P> paragraph with a run of text separated by <BR> line breaks
                ' and no closing paragraph, followed by a Tip.
                Case "Create New Database"
                    helptext = "<P>This function will create an empty geological database, formatted with all the required templates and tables. </P>"
                    ' The <BR> tags split this text into separate lines within a single run; each
                    ' sentence after a <BR> starts a new line on the page.
                    helptext = helptext & "Enter the filename and location for the database and it will be automatically created, and a connection to the database established. <BR>The database type created is a Microsoft Access .mdb file, and the database format is similar to a Surpac database format. <BR>It will be possible to map the database directly to Surpac to view the boreholes. <BR>Other modelling packages should also be able to connect to the database via OBDC"
                    ' This relative link works only because CreateInfoPage writes the
                    ' specification page into the same Helpfolder() under exactly this name.
                    ' Renaming either side breaks the link.
                    helptext = helptext & Tip & "Click <a href='VelneBex Database Specification.html'>here</a> for a full description of the database format." & EndTip

                Case "Exit"
                    helptext = "Exits the application."

                Case "View Table in MSAccess"
                    helptext = "This function will open the table in MSAccess"

                ' This Case inserts VGLegendBitmapsFolder twice, once as the link target and once
                ' as the visible link text, so the reader sees the exact path being linked.
                Case "Graphical Log Legend"
                    ' The folder path is fixed into the page when the page is first written. If
                    ' VGLegendBitmapsFolder changes later, the cached page keeps the old link
                    ' until the help folder is emptied.
                    helptext = "This will display a coloured legend behind the text for a description column.<BR>Clicking 'Create Legend' will create a randomly coloured legend for all the codes found in that field in the table. The colours are created as bitmaps which can be found in the <a href='" & VGLegendBitmapsFolder & "'>'" & VGLegendBitmapsFolder & "'</a> folder. "
                    ' The second sentence is appended without a space or tag, and relies on the
                    ' trailing space left at the end of the previous string.
                    helptext = helptext & "These bitmaps may be edited in any picture editing software such as Paint to produce any legend colour or pattern desired. You may even use photographs as legends"

                ' The datasheet text ends each sentence group with <BR>, so the page ends with an
                ' empty line before the footer rule.
                Case "Datasheet"
                    helptext = "Click column headers to sort the datasheet in ascending or descending order. Columns may be moved or resized and the new format will be saved. <BR>"
                    helptext = helptext & "Entries with a colour bitmap set up in a graphical log will be automatically coloured. Double clicking on the cell will open a list of abbreviations and shortcuts. <BR>"

                ' Single paragraph; the Case label must match the caller's topic text exactly,
                ' including capitalisation, since Select Case on strings compares with the
                ' module's Option Compare setting.
                Case "Data Capture Codes"
                    helptext = "Data capture codes make data entry faster and ensure consistent naming as spelling of entries. Choose either Add New Code or Delete Code to modify the list. Codes typed into a cell in the datasheet will be automatically translated to the full description. Codes are stored in the database so as to be available to all users."


                Case "Database Tools"
                    helptext = "Functions for data and database manipulation."


                Case "Compositing"
                    helptext = "Functions for compositing geological and sampling data over variously defined intervals."

                Case "Validation"
                    helptext = "Automated data validation functions."

                Case "Database Design Tools"
                    helptext = "Tools for adding and deleting tables and fields to the database."

                Case "Utilities"
                    helptext = "Various tools for automating repetitive tasks."

                ' The table topics below are grouped only by order in the Select Case; order has
                ' no effect because only the first matching Case runs and each label here is
                ' distinct.
                Case "New Table"
                    helptext = "Add a new table to the database."
                Case "Create Interval Table"
                    helptext = "This funtion will create a new interval table in the database with all the required fields. Use the <B>Add Field to Table</B> function to add whichever additional data fields are required."
                Case "Delete Table"
                    ' Bold tags wrap the warning so it stands out from the plain sentence before
                    ' it on the page.
                    helptext = "This function will delete a table from the database. <B>Deleting a table is permananent and cannot be reversed. Only delete a table if you are 100% sure that the data will no longer be required.</B>"
                    ' Tip text here starts with a leading space, which HTML collapses, so it
                    ' renders like the other tips.
                    helptext = helptext & Tip & " Don't delete other peoples tables. They get very annoyed!" & EndTip

                Case "Export Table to Spreadsheet"
                    helptext = "This function exports a table or view to a Spreadsheet file, suitable for use in MSExcel or import into another database or package."

                ' Describes the point table's columns; the samp_id field named here is the same
                ' field written as SampleNumberField by CreateDemoDBDef.
                Case "Create XYZ Point Table"
                    helptext = "This function will create a table with x,y,z fields for coordinates and a samp_id field. Not that the samp_id field is required and must be unique."

                Case "Rename Borehole"
                    helptext = "This function will rename a borehole, or can also be used to move a borehole from one project to another. All the relevant data in all database tables will be also renamed."

                Case "Validate Borehole"
                    helptext = "This function will validate an individual borehole against the last used project validation conditions."
                    helptext = helptext & Tip & "Use this function to validate a borehole after you have edited any data on the borehole." & EndTip

                Case "Delete Borehole"
                    helptext = "This function will delete a borehole and all associated data from the database. <B> NOTE : Deleting a borehole is not reversable</B>."

                ' Single plain sentence without paragraph tags, placed directly inside
                ' CreateHelpPage's font block.
                Case "DXF to Comma Separated Value File"
                    helptext = "This function will take a .dxf file, or a list of .dxf files and convert all the xyz point or polyline data to .csv format"

                ' The formula is written as literal text inside the help sentence; no calculation
                ' happens here.
                Case "Create Density Table"
                    helptext = "This function will create a table to capture density measurements done using the Archimedes method (mass in air/(mass in air/mass in water))"

                Case "Add Field to Table"
                    helptext = "This function will add a field to an existing table."

                Case "Delete Field from Table"
                    helptext = "This function will delete a field from an existing table. <B>Note : Deleting a field from a table is not reversible. It is advisable to backup the table before deleting the field to reduce the risk of data loss</B>"

                Case "Create Core Recovery Table"
                    helptext = "The function will create a table to capture core recovery and RQD information"

                ' The LoggingCodes table named here is also described in the specification page
                ' built by CreateInfoPage.
                Case "Add Default Rock Codes"
                    helptext = "This function will add a set of default rock codes to the database. Note that the code type needs to correspond to the field name that it id to be used on. The codes are stored in the table 'LoggingCodes'. "

                Case "Read File Header"
                    helptext = "This function will read the specified number of lines from the start of a text file. This function is useful for having a look at the contents of a file, without loading the entire file into memory"

                Case "Copy Borehole Log Format"
                    helptext = "This function will create a copy of the selected borehole log format. This is useful if you need to have two formats that are slightly different. First set up one format, then copy it and modify as required"

                Case "Delete Borehole Log Format"
                    helptext = "This function will send a borehole log format file to the recycle bin."

                Case "Create New Borehole Log Format"
                    helptext = "This function will create a blank borehole log sheet, ready for the addition of whichever columns are required."

                ' This topic builds three parts in order: an intro paragraph, an instructions
                ' paragraph and a Tip.
                Case "Import From Spreadsheet"
                    helptext = "<P>This function is used to import data from a spreadsheet file.</P>"
                    ' The instructions stress importing the collar table first, matching the
                    ' specification page where collar is the master table for all boreholes.
                    helptext = helptext & "<P>Select the project name you want to import the data into, and the table that you want to import into. If you are importing data into an empty database, make sure you import the <B>collar</B> information first followed by the other tables. Make sure that you have created all the required fields in the table before you import the data. Once you have imported the .csv file, click on the column headers to select the correct fields for the data. Select 'Ignore' to skip a column. Errors encountered in the import will be displayed in the message window.<P>"
                    helptext = helptext & Tip & "If you are using MSAccess as a database (the default database type), you can open the tables in MSAccess and do a direct import into the table." & EndTip

                ' Wrapped in <P> so that the bold caution stays inside the same paragraph.
                Case "Run SQL"
                    helptext = "<P>This function will run an SQL statement against the current database. <B>Use this function with caution!!!</B></P>"

                ' The external link opens in a new window via target='_blank', leaving the help
                ' page in place.
                Case "Import Assay Results"
                    helptext = "<P>This function will allow you to import laboratory assay results from a laboratory report datafile.</P><P>Please read the documentation on the <a href='http://wiki.support.example/' target='_blank'>Geological Data Management Wiki</a> so you are familiar with the VelneBex assay data handling structure."

                Case "Create Controls Table"
                    helptext = "<P>This function will create a table to store the details of standards, controls and blanks submitted with your sample batches</P>"

                Case "Create Duplicates Table"
                    helptext = "<P>This function will create a table to store the details of samples that have been renumbered and resubmitted as duplicates</P>"

                Case "List Unique Entries"
                    helptext = "<P>This function will create a list of unique entries within a field, in a table, for the project you are working with. It is an equivalent of a SQL GROUP query."


                Case "Export Borehole to File"
                    helptext = "<P>This function will export all information relating to a borehole to a file which can be imported into another database. This can be used to transfer borehole data from a remote site to a central database without using database replication.</P>"

                Case "Export Borehole Table to File"
                    helptext = "<P>This function will export a single borehole table to a file which can be imported into another database. This can be used to transfer borehole data from a remote site to a central database without using database replication.</P>"

                Case "Core Sample Volume Calculator"
                    helptext = "<P>Calculates the theoretical sample mass obtained from a core sample using standard core sizes.</P>"

                ' VGLegendBitmapsFolder is read when the page is first written, as in the
                ' Graphical Log Legend case.
                Case "Munsell Colour Palette"
                    ' The underscore rule in the text follows from Windows file names not allowing
                    ' a forward slash. For example, '7.5YR5/6' would be stored as a bitmap named
                    ' '7.5YR5_6'.
                    helptext = "<P>This funtion will create a set of bitmaps in the " & VGLegendBitmapsFolder & " folder for use with the Munsell colour pallete. If you have a column in a table with Munsell colours, you will be able to use these bitmaps as the graphical legend. The format used is '7.5YR5/6' or 5Y3/2. The bitmaps created have an underscore in place of the forward slash to be compatible with Windows file naming conventions.<P>"

                Case "Create Document Table"
                    helptext = "<P>This function will create a table to store document references that relate to the borehole. Note that the documents are not stored within the database, just the pathname is stored. If you are sharing data amongst a number of users it is advisable to create a shared network folder to contain the document files, so that the document may be referenced by the same absolute pathname.</P>"

                ' The underlined capital note is kept in its own paragraph so that it is set apart
                ' from the first sentence.
                Case "Delete Document"
                    helptext = "<P>This function will delete the stored reference to a document.</P><P><U>NOTE THAT THIS WILL NOT DELETE THE TARGET FILE, JUST THE STORED REFERENCE TO THE FILE.</U></P>"

                Case "Add New Document"
                    helptext = "<P>This function will add a stored document reference to a borehole. This is useful for storing references to documents relating to the borehole such as photos, assay results, survey reports etc.</P>"

                Case "View Document"
                    helptext = "<P>This function will open the stored document reference in the associated program. If you have a problem opening the file, check that you have a suitable program installed on your computer to view the document</P>"

                ' The .bxf extension named in this text is the one the import function is
                ' described as reading; the Tip adds multi-select guidance.
                Case "Import Borehole From File"
                    helptext = "<P>This function will import a borehole from a borehole exchange file format (.bxf) to the database. </P>"
                    helptext = helptext & Tip & "Use Shift and ctrl to select multipe boreholes for import. " & EndTip

                Case "Find Sample"
                    helptext = "<P>This function will search the database and find all tables where the specified sample number is found.</P>"

                Case "Match Samples"
                    helptext = "<P>This function will match the assay results in one table, with the sample intervals in another table. Typically this will be used to match samples imported into the 'AssayResults' table to the sample intervals in the 'Samples' table.</P>"

                ' The csv layout described in this text is what the user is told to prepare; this
                ' module does not read that file.
                Case "Print Borehole Logs From List"
                    helptext = "<P>This function will print out borehole logs to the default printer from a list. You will need to create a csv file with three columns containing Project Name,Borehole Name,Borehole Log Format,Scale. </P>"

                Case "Validate Project"
                    helptext = "<P>Display the database validation form for this project. </P>"

                Case "Rename Project"
                    helptext = "<P>Rename a project and all related records to a new project name. </P>"

                Case "Delete Project"
                    helptext = "<P>Delete and project and all related records.</P><P><B>Use with CAUTION!</B></P>"

                Case "Export Project Tables to Spreadsheet"
                    helptext = "<P>This function will export all data for a specific project to a set of CSV, XLS or XLSX files.</P>"

                Case "Find and Replace Multiple Items in a Table"
                    helptext = "<P>This function will replace entries in a field with the specified text. Select the project name, table and field, and then enter the find and replace criteria or paste them from the clipboard.</P>"

                ' Three parts are appended in order: the backup folder behaviour, the size
                ' warning, and an inline bold tip written by hand rather than through Tip and
                ' EndTip.
                Case "Database Backup"
                    helptext = "<P>Database backups will be made to the selected folder when the database is closed. This option is only available for file based database types (MSAccess).<P>"
                    ' The full stop after </P> ends up as a stray character between paragraphs on
                    ' the page, as it does on the next line too.
                    helptext = helptext & "<P>A warning will be generated when the folder becomes greater than the nominated size so that backups can be moved to permanent storage.</P>."
                    helptext = helptext & "<P><B>Tip :</B>Your backup folder should preferably be on a different computer or server, or at least on a different physical drive. Setting the folder type to a compressed folder will also conserve space.</P>."

                ' One of two cases whose text depends on other settings at write time, the other
                ' being the legend folder.
                Case "Update Max Depth"
                    ' MaxDepthFieldName and BoreholeTableName are read only when the page is first
                    ' written, like the legend folder above. The page keeps the names that were
                    ' current at that time.
                    helptext = "<P>This function will update the " & MaxDepthFieldName & " field in the " & BoreholeTableName & " table to the deepest depth found in the interval tables for a borehole.  </P>"

                ' These folder topics are one paragraph each, with bold tags marking the function
                ' or feature name.
                Case "Folder Backup"
                    helptext = "<P>This will backup all new or altered files from the selected folder to a the specified destination folder, including all subfolders.   </P>"

                ' The '*' mentioned in the text is the value the user enters to mean all projects.
                Case "Create Folder Structure"
                    helptext = "<P>This function will create a <B> regular folder structure</B> for storing data files for each borehole in either a single project, or the whole database. Optionally subfolders can be created for each borehole. Select the project name ('*' for all projects), the destination folder, and create a list of the subfolders to be created.</P>"

                Case "Create Projects From Field"
                    helptext = "<P>In the instance where you have a large single project  with many boreholes, you can split that into different projects based on the entries in the Project field in the main borehole table. </P>"

                ' This text names Create Folder Structure in bold so the reader can find that
                ' related topic.
                Case "Report Folder Structure"
                    helptext = "<P>This function is intended to report the number of files in each subfolder of a borehole file structure created with the <B>Create Folder Structure</B> function. </P><P>Select the folder to report on and the function will create a list of all the subfolders for each borehole, can count the number of files present in each folder. </P>"


            End Select


            ' The topic name becomes the file name, so it may hold only characters Windows allows
            ' in file names. A name with no Case still gets a page reading "Topic not found.", and
            ' that page is then reused on every later call.
            CreateHelpPage(topicname, helptext)
        End If

        ' Pointing the help window at the page is allowed to fail silently, so a help request
        ' never raises an error in the calling form.
        Try
            ' The path here uses the same expression as the existence check and CreateHelpPage, so
            ' all three name the same file. If any one is changed, the others must change with it,
            ' or the help window will point at a file that was never written.
            Help.HELPPage = Helpfolder() & topicname & ".html"
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the database specification page is built here. Each call overwrites it, and pages for
    ''' other topics are left alone.
    ''' </summary>
    Public Sub CreateAllInfoPages()

        ' This name is also the file name targeted by the relative link in the Create New Database
        ' topic, so the two strings must stay identical.
        CreateInfoPage("VelneBex Database Specification")

    End Sub


    ''' <summary>
    ''' Unlike ShowHelpTopic, this always rewrites the page, so changes to the text below appear on
    ''' the next call without emptying the folder. A name with no Case produces a page reading
    ''' "Topic not found".
    ''' </summary>
    Public Sub CreateInfoPage(topicname As String)
        ' Write errors are already caught inside CreateHelpPage and passed to FormatError, so this
        ' outer handler only covers anything that fails before that call.
        Try
            ' Returned as page text when the topic name has no Case below, and written to a file
            ' under that name.
            Dim helptext As String = "Topic not found"

            ' Only one topic exists here, so any other name produces the not-found page.
            Select Case topicname

                Case "VelneBex Database Specification"

                    ' The specification is assembled as a sequence of H5 sections: an
                    ' introduction, connectivity, naming convention, required tables and optional
                    ' tables, in the order they appear on the page.
                    helptext = "<P>VelneBex uses a simple and flexible database specification that can easily be customised to user specifications. "
                    helptext = helptext & "Consistent naming of fields within the database is essential to allow VelneBex to recognise the tables, and to interact with them appropriately. </P>"

                    helptext = helptext & "<H5>Data Connectivity</H5>"
                    helptext = helptext & "<P>The easiest database type to use is Microsoft Access. When creating a new database this type is created by default. If you have Microsoft Office installed you will be able to open and manipulate the database directly if neccessary. "
                    helptext = helptext & "VelneBex is also able to connect to any type of database that you have drivers for using ODBC. When using this type of database field and table creation is done using SQL DDL commands. SQL Server is also supported using Microsoft ADO data objects. </P>"

                    helptext = helptext & "<H5>Table and Field Naming Convention</H5>"
                    helptext = helptext & "<P>If database management is done entirely using VelneBex, the all of the requirements below will automatically be met. </P>"
                    helptext = helptext & "<P>The database format is loosely based on the <a href='http://www.surpac.com/' target='_blank'>Surpac</a> format. You will be able to open a VelneBex format database directly in Surpac by simply using the 'Map the Database' function.</P> "
                    ' The Project, DateModified and ModifiedBy rules apply to every table listed
                    ' below, though each list repeats only Project.
                    helptext = helptext & "<P>All tables require a 'Project' field. This field is used to separate different projects withing the same database. Borehole numbers and sample numbers may not be repeated within a project. All tables will also have a 'DateModified' and a 'ModifiedBy' field to track changes by specific users."

                    helptext = helptext & "<H5>Required Tables and Fields </H5>"

                    ' Each table entry is a bold name followed by a bulleted field list. The
                    ' collar and hole_id names here are the BoreholeTable and BoreholeField values
                    ' written by CreateDemoDBDef.
                    helptext = helptext & "<B>collar : </B>This table is the master table for all boreholes. Required fields :<BR>"
                    helptext = helptext & "<UL><LI>Project<LI>hole_id<LI>max_depth<LI>x : (Northing)<LI>y : (Easting)<LI>z : (Elevation)<LI>hole_path : Surpac required field for downhole calculations - should contain VERTICAL,LINEAR or CURVED. Non surpac users can ignore this field.</UL>"

                    ' The depth field listed for surveys matches the PointDepthField value in the
                    ' demo definition file.
                    helptext = helptext & "<B>survey : </B>This table contains the collar (at depth 0) and all down hole surveys. Required fields :<BR>"
                    helptext = helptext & "<UL><LI>Project<LI>hole_id<LI>depth<LI>azimuth : True bearing<LI>dip : A positive dip is up, and a negative dip is down</UL>"

                    helptext = helptext & "<B>LoggingCodes : </B>This table contains shortcut codes for translating between an abbreviation and a full description. Required fields :<BR>"
                    helptext = helptext & "<UL><LI>Type : This field relates to the field name that the abbreviations apply to<LI>Code : An abbreviation<LI>Description : The full word</UL>"

                    helptext = helptext & "<B>ValidationErrors : </B>This will contain any validation errors generated. Required fields :<BR>"
                    helptext = helptext & "<UL><LI>Project<LI>hole_id<LI>Error</UL>"

                    helptext = helptext & "<B>AssayResults : </B>This table will contain assay results recieved. Required fields :<BR>"
                    helptext = helptext & "<UL><LI>Project<LI>samp_id<LI>Batch<LI>DateRecieved</UL>"

                    helptext = helptext & "<B>Samples : </B>This table will contain samples taken. Required fields :<BR>"
                    ' depth_from and depth_to here match DepthFromField and DepthToField in the
                    ' demo definition, and are shared by the interval and density tables below.
                    helptext = helptext & "<UL><LI>Project<LI>hole_id<LI>depth_from<LI>depth_to<LI>samp_id<LI>Batch</UL>"

                    helptext = helptext & "<H5>Optional Tables and Fields </H5>"

                    ' Optional tables follow the same layout as the required ones, each a bold
                    ' name and a field list.
                    helptext = helptext & "<B>Interval Tables : </B>Any number of interval tables may be added to the database. Required fields :<BR>"
                    helptext = helptext & "<UL><LI>Project<LI>hole_id<LI>depth_from<LI>depth_to<LI>Other fields....</UL>"

                    helptext = helptext & "<B>Density Table : </B>A table for recording bulk density data. Required fields :<BR>"
                    helptext = helptext & "<UL><LI>Project<LI>hole_id<LI>depth_from<LI>depth_to<LI>mass_air<LI>mass_water<LI>SG</UL>"


            End Select


            ' Called without checking for an existing file, so the specification page is rebuilt
            ' on every call.
            CreateHelpPage(topicname, helptext)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The file is overwritten on every call. VGFileFolder is joined with a leading backslash here,
    ''' so it must not end with one itself. Any error, such as a missing folder, is ignored and
    ''' leaves no definition file.
    ''' </summary>
    Public Sub CreateDemoDBDef()
        ' Any failure, from building the path to writing a line, jumps to the empty handler, and
        ' the caller gets no sign of it.
        Try
            ' For example, with VGFileFolder set to "C:\Data" the file becomes "C:\Data\Demo
            ' Database.dbdef".
            Dim dbdeffile As String = VGFileFolder & "\Demo Database.dbdef"
            ' The StreamWriter constructor that takes a path creates the file or truncates an
            ' existing one, and writes UTF-8 text.
            Using sw As New System.IO.StreamWriter(dbdeffile)
                ' The header marks an INI-style section, and every key=value line after it belongs
                ' to that section.
                sw.WriteLine("[Database]")
                ' The Dbq value in the connection string and the Path key further down are built
                ' from the same folder and file name. Change both together so they keep naming one
                ' .mdb file.
                sw.WriteLine("ConnectionString=Driver={Microsoft Access Driver (*.mdb)};Dbq=" & VGFileFolder & "\Demo Database.mdb;Uid='Admin';Pwd=''")
                ' These field and table names match the required names listed in the database
                ' specification page. Keep them the same as the names written there.
                sw.WriteLine("BoreholeTable=collar")
                ' Each of these lines maps a role to a field name; the names must match columns in
                ' the demo .mdb, or lookups by these keys would find nothing.
                sw.WriteLine("BoreholeField=hole_id")
                sw.WriteLine("ProjectField=Project")
                sw.WriteLine("SampleNumberField=samp_id")
                sw.WriteLine("DepthFromField=depth_from")
                sw.WriteLine("DepthToField=depth_to")
                ' max_depth is the end-of-hole field listed under the collar table in the
                ' specification page.
                sw.WriteLine("MaxDepthField=max_depth")
                ' Written as the literal text False, so whatever reads the file must parse the
                ' text rather than a boolean value.
                sw.WriteLine("CoalDataSet=False")
                sw.WriteLine("PointDepthField=depth")
                ' The type value names the file-based database kind, consistent with the .mdb
                ' driver used in the connection string above.
                sw.WriteLine("Type=MSAccess")
                sw.WriteLine("Path=" & VGFileFolder & "\Demo Database.mdb")

            End Using

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The parameters have no type, so any values passed are turned into text when joined. helptext
    ''' goes into the body unchanged and must already be HTML. filename goes unchanged into the
    ''' title and the heading. The StreamWriter replaces any existing file with this name.
    ''' </summary>
    Public Sub CreateHelpPage(filename, helptext)
        ' Only the file writing is guarded; an error leaves the file partly written or absent, and
        ' execution returns to the caller.
        Try

            ' For example, a help folder ending in "\Help\" and the name "Exit" give
            ' "\Help\Exit.html"; filename is joined unchanged, so it must be valid as a file name.
            Dim helpfile As String = Helpfolder() & filename & ".html"
            ' Disposing the writer at End Using flushes and closes the file, so the page is
            ' complete before ShowHelpTopic points the help window at it.
            Using sw As New System.IO.StreamWriter(helpfile)


                sw.WriteLine("<html>")
                sw.WriteLine("<head>")
                ' The title reuses the topic name, so renaming a Case label renames the page title
                ' and the file together.
                sw.WriteLine("<title>" & filename & "</title>")
                sw.WriteLine("</head>")
                sw.WriteLine("<body bgcolor='#92A7C4' vlink='#111111' link='#000000' alink='#FF1111'>")
                ' The heading shows the topic name in larger bold arial above a rule, ahead of the
                ' body text.
                sw.WriteLine("<B><font face='arial' size='3' color='#000000'>" & filename & "</font><BR></B><HR>")
                ' This font block wraps the whole body text and closes on the line after it, so
                ' unclosed tags left inside helptext end up nested inside it.
                sw.WriteLine("<font face='arial' size='1' color='#000000'>")
                ' The body text is written raw, so any markup it carries, such as Tip and EndTip,
                ' is rendered as HTML.
                sw.WriteLine(helptext)
                sw.WriteLine("</font>")
                ' Everything from this rule down is the same fixed footer on every generated page.
                sw.WriteLine("<HR>")
                sw.WriteLine("<font face='arial narrow' size='1' color='#000000'><small><a href='http://www.support.example' target='_blank'>Click Here to visit the VelneBex Support Site</a><BR></small></font>")
                ' The end year is taken from the clock when the page is written. Because
                ' ShowHelpTopic reuses existing pages, a cached page keeps the year it was written
                ' in.
                sw.WriteLine("<font face='arial narrow' size='1' color='#000000'><small>(C)2006-" & Now.Year.ToString() & " <a href='http://www.support.example' target='_blank'>Sample Software Ltd</a></small></font>")
                sw.WriteLine("<HR>")
                sw.WriteLine("<a href='http://www.linkedin.com/company/example-company'><img src='http://www.support.example/images/linkedin.png' target='_blank' width='24' height='24'></a><HR>")
                ' The Documentation heading and the two links below are the same on every page,
                ' whichever topic produced it.
                sw.WriteLine("<font face='tahoma' size='3' color='#000000'><CENTRE><U>Documentation</U></CENTRE></font><BR><BR>")
                sw.WriteLine("<font face='tahoma' size='2' color='#000000'><a href='http://www.support.example ' target='_blank'>Help and Documentation</a><BR></font>")
                sw.WriteLine("<font face='tahoma' size='2' color='#000000'><a href='http://wiki.support.example/documentation ' target='_blank'>Tutorials</a><BR></font>")

                ' Closing tags end the page written for every topic.
                sw.WriteLine("</body>")
                sw.WriteLine("</html>")

            End Using

        Catch ex As Exception
            ' Write failures, such as a missing or read-only help folder, are reported through
            ' FormatError rather than thrown. So ShowHelpTopic still goes on to set the help page
            ' afterwards.
            Call FormatError(ex, "", False, 0)
        End Try
    End Sub
    ''' <summary>
    ''' The recursive delete removes the folder itself along with every cached page. Each page is
    ''' written again the next time its topic is shown. A missing folder or a locked file raises an
    ''' error that is ignored here, so any pages not deleted stay in place.
    ''' </summary>
    Public Sub EmptyHelpfolder()
        ' Any failure, such as a missing folder or a file held open, is swallowed; files deleted
        ' before the failure stay deleted.
        Try
            ' Passing True makes the delete recursive, so files and subfolders go too, and the
            ' folder itself is removed rather than just emptied.
            IO.Directory.Delete(Helpfolder(), True)
        Catch ex As Exception

        End Try
    End Sub
End Module
