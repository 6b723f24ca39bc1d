' Builds the file locations used at start-up: the executable's folder, a per-user application-data
' subfolder and an older subfolder name. It derives the database and ini paths from them, and a
' Jet OLE DB connection string that opens the database in the per-user folder. licenseCheck passes
' when the license file name exists in any of the three folders.
Option Strict Off
Option Explicit On
Module gSolutionCommon
    Public m_strLicpath As String = "htapcil.chu"
    Private strDBName As String = "NcP-data.mdb"
    Private strProductName As String = "BraneLor"
    Private strProductNameOld As String = "CalreLinEx2"
    ''' <summary>
    ''' Module fields initialise in textual order, so strApplicationData must stay above the folder
    ''' paths that are built from it.
    ''' </summary>
    Private strApplicationData As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
    Public m_strCurrentDir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    Public m_strRomingDir As String = strApplicationData & "\" & strProductName
    Public m_strRomingDirOld As String = strApplicationData & "\" & strProductNameOld
    ''' <summary>
    ''' Two database paths are kept, one beside the executable and one in the per-user folder. Only
    ''' the per-user path goes into the connection string.
    ''' </summary>
    Public m_strCurrentDBPath As String = m_strCurrentDir & "\" & strDBName
    Public m_strRomingDBPath As String = m_strRomingDir & "\" & strDBName
    Public m_strIniPath As String = m_strRomingDir & "\BraneLor.ini"
    Public m_sConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                                     "Data Source=" & m_strRomingDBPath & _
                                                     ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"

    Public Function fileExists(ByVal strFilename) As Boolean
        fileExists = System.IO.File.Exists(strFilename)
    End Function

    Public Function licenseCheck() As Boolean
        licenseCheck = True

        ' VB's Or evaluates all three File.Exists checks. The result is True if any of them finds
        ' the file, and the earlier True assignment is always overwritten.
        If (fileExists(m_strCurrentDir & "\" & m_strLicpath) Or _
            fileExists(m_strRomingDir & "\" & m_strLicpath) Or _
            fileExists(m_strRomingDirOld & "\" & m_strLicpath)) Then
            licenseCheck = True
        Else
            licenseCheck = False
        End If

    End Function

End Module
