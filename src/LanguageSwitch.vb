Imports System.IO

''' <summary>
''' Switches the program's language. Each language is a text file Language\&lt;value&gt;.txt beside the
''' program: a languageName line, then one [form name] section a form, each line "key=text". A key
''' that names a control of the form gives its caption; the section is also the form's show texts.
''' </summary>
Public Module LanguageSwitch

    Private ReadOnly languageDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Language")
    Private ReadOnly defaultFile As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TEMPer1W", "language.txt")

    ''' <summary>
    ''' One row a language: languageName (shown) and languageValue (the file name).
    ''' </summary>
    Public Function GetLanguageList() As DataTable
        Dim table As New DataTable
        table.Columns.Add("languageName")
        table.Columns.Add("languageValue")
        Dim files() As String = Directory.GetFiles(languageDir, "*.txt")
        Array.Sort(files)
        For Each file As String In files
            Dim language As String = Path.GetFileNameWithoutExtension(file)
            table.Rows.Add(ReadSection("", language)("languageName"), language)
        Next
        Return table
    End Function

    Public Function ReadDefaultLanguage() As String
        If File.Exists(defaultFile) Then
            Return File.ReadAllText(defaultFile)
        End If
        Return "en"
    End Function

    Public Sub WriteDefaultLanguage(ByVal language As String)
        If language = "" Then Return
        Directory.CreateDirectory(Path.GetDirectoryName(defaultFile))
        File.WriteAllText(defaultFile, language)
    End Sub

    ''' <summary>
    ''' Sets the captions of the form's controls, nested ones included.
    ''' </summary>
    Public Sub getNames(ByVal form As Control, ByVal language As String)
        setCaptions(form.Controls, ReadSection(form.Name, language))
    End Sub

    Private Sub setCaptions(ByVal controls As Control.ControlCollection, ByVal captions As Hashtable)
        For Each ctl As Control In controls
            If captions.ContainsKey(ctl.Name) Then
                ctl.Text = captions(ctl.Name)
            End If
            setCaptions(ctl.Controls, captions)
        Next
    End Sub

    Public Function ReadShowTextResource(ByVal formName As String, ByVal language As String) As Hashtable
        Return ReadSection(formName, language)
    End Function

    Private Function ReadSection(ByVal section As String, ByVal language As String) As Hashtable
        Dim texts As New Hashtable
        Dim current As String = ""
        For Each line As String In File.ReadAllLines(Path.Combine(languageDir, language & ".txt"))
            If line.StartsWith("[") Then
                current = line.Trim("["c, "]"c)
            ElseIf current = section AndAlso line.Contains("=") Then
                Dim pos As Integer = line.IndexOf("=")
                texts(line.Substring(0, pos)) = line.Substring(pos + 1).Replace("\n", vbCrLf)
            End If
        Next
        Return texts
    End Function
End Module
