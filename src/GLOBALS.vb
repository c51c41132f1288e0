' Holds the application-wide state for the handheld and loads the data files synced from the
' desktop into lists. Every loader builds its path by appending a fixed file name to
' HandHeldDirectory. LoadAllAssets switches that directory to the test path when the Testmode
' resource is "True", so the switch also applies to loaders that run after it. The loaders log
' exceptions through AppLogger and return whatever list was built before the failure. The module
' also supplies an empty XML document with a declaration, and short beep helpers that call the
' native tone function.
Imports ArmoryApp.Logger
Imports MiscClasses
Imports System.IO
Imports System.Xml

Module GLOBALS

    ''' <summary>
    ''' Module name passed as the first format argument of each log message here, giving text such
    ''' as "GLOBALS.LoadAllAssets".
    ''' </summary>
    Dim Name As String = "GLOBALS"

    Public CurrentEmployee As EmployeeRecord = Nothing

    ''' <summary>
    ''' File names are appended by plain concatenation, so any replacement directory must end in a
    ''' backslash.
    ''' </summary>
    Public HandHeldDirectory As String = "\SystemCF\Armory\"
    Public TestHandHeldDirectory As String = "C:\"
    ''' <summary>
    ''' LoadAllAssets replaces this with a new list on every call before reading.
    ''' </summary>
    Public AllAssets As List(Of AssetRecord)
    'Loads all assets in the handheld XML File
    Public Function LoadAllAssets() As List(Of AssetRecord)
        AllAssets = New List(Of AssetRecord)
        Try
            ' The switch is one-way: once the test directory is taken, the other loaders also read
            ' from it for the rest of the run.
            If My.Resources.Testmode = "True" Then
                HandHeldDirectory = TestHandHeldDirectory
            End If
            If Not File.Exists(HandHeldDirectory & "AllAssets.XML") Then
                MsgBox("Can't find one or more configuration files.  Make sure device has been synched with desktop")
                ' Leaves the Try with AllAssets still empty, and the Finally assignment then
                ' returns that empty list.
                Exit Try
            End If
            Dim doc As New XmlDocument
            doc.Load(HandHeldDirectory & "AllAssets.XML")
            ' The document's root element, after any XML declaration, is the data root. Each of
            ' its children becomes one record.
            Dim dataRootNode As XmlNode = doc.DocumentElement

            ' Each child is cast to XmlElement, so a comment or other non-element child throws,
            ' and the Catch path returns only the records added before it.
            For Each element As XmlElement In dataRootNode.ChildNodes
                AllAssets.Add(New AssetRecord(element))
            Next
            Return AllAssets
        Catch e As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Name, "LoadAllAssets", e.ToString)

        Finally
            ' Runs on every path, so the result is the shared AllAssets list, whether full,
            ' partial or empty.
            LoadAllAssets = AllAssets
        End Try
    End Function
    Public AllLocations As List(Of String)
    Public Sub LoadAllLocations()
        Dim reader As StreamReader = Nothing

        Try
            ' When the file is missing, AllLocations keeps its previous value, which is Nothing if
            ' it was never loaded.
            If File.Exists(HandHeldDirectory & "AllLocations.txt") Then
                AllLocations = New List(Of String)
                reader = New StreamReader(HandHeldDirectory & "AllLocations.txt")
                While reader.EndOfStream = False
                    ' Every line becomes one entry in file order, blank lines included.
                    AllLocations.Add(reader.ReadLine)
                End While
            End If
        Catch e As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Name, "LoadAllLocations", e.ToString)
            MsgBox("Error loading Locations:  " & e.Message)
        Finally
            ' Closing here releases the file whether reading finished or threw midway.
            If reader IsNot Nothing Then reader.Close()
        End Try

    End Sub
    Public AllEmployees As List(Of EmployeeRecord)
    Public Function LoadAllEmployees() As List(Of EmployeeRecord)
        Dim doc As New XmlDocument
        Dim employeeList As New List(Of EmployeeRecord)
        Try
            If File.Exists(HandHeldDirectory & "AllEmployees.XML") Then
                doc.Load(HandHeldDirectory & "AllEmployees.XML")
                Dim dataRootnode As XmlElement = doc.DocumentElement

                For Each childNode As XmlNode In dataRootnode.ChildNodes
                    employeeList.Add(New EmployeeRecord(childNode))
                Next
                Return employeeList

            Else
                Return Nothing
            End If
        Catch e As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Name, "LoadAllEmployees", e.ToString)
        Finally
            ' After an exception this returns the records parsed before the failure.
            LoadAllEmployees = employeeList

        End Try
    End Function

    Public AllQualDEFS As List(Of QualificationDefinition)
    Public Function LoadAllQualDefs() As List(Of QualificationDefinition)
        Dim doc As New XmlDocument
        Dim qualDefList As New List(Of QualificationDefinition)
        Try
            If File.Exists(HandHeldDirectory & "AllQualifications.XML") Then
                doc.Load(HandHeldDirectory & "AllQualifications.xml")
                Dim dataRootNode As XmlElement = doc.DocumentElement

                For Each childNode As XmlNode In dataRootNode.ChildNodes
                    qualDefList.Add(New QualificationDefinition(childNode))
                Next
                Return qualDefList
            Else
                Return Nothing
            End If
        Catch e As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Name, "LoadAllQualDefs", e.ToString)
        Finally
            LoadAllQualDefs = qualDefList

        End Try
    End Function
    ''' <summary>
    ''' Builds an empty document with whitespace preserved and an XML 1.0 declaration as its first
    ''' node, and the root element still has to be appended. Returns Nothing if construction fails.
    ''' </summary>
    Public Function setupXMLDocument() As XmlDocument
        Dim doc As XmlDocument = Nothing
        Try

            doc = New XmlDocument
            doc.PreserveWhitespace = True
            doc.AppendChild(doc.CreateProcessingInstruction("xml", "version='1.0'"))

        Catch e As Exception
            AppLogger.LogMsg(LogLevel.Error, "Exception occurred in:  {0}.{1}.  Error = {2}", Name, "setupXMLDocument", e.ToString)
            doc = Nothing
        End Try
        Return doc
    End Function
    '' Global Variables - set via Resource property pages
    Public appLogLevel As LogLevel = LogLevel.Error

    '' Application Logger
    Public AppLogger As New AppLogger()
    Public GradedScore31AB_Page2 As Integer
    Public GradedScore31AB_Page3 As Integer

    Public Sub MakeHighBeep()
        ' Arguments are frequency, volume and duration in that order: 2913 Hz at volume 100 for 8
        ' ms. The Boolean result is ignored.
        NordetorFunctions.BeepMe(2913, 100, 8)
    End Sub
    Public Sub MakeLowBeep()
        ' Lower tone, 1200 Hz, held slightly longer at 12 ms.
        NordetorFunctions.BeepMe(1200, 100, 12)
    End Sub

End Module
