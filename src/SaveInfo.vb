Imports System.Globalization
Imports System.IO
Imports Microsoft.Win32

Public Class SaveInfo
    ''' <summary>
    ''' Read once when the form is constructed, so it holds whatever path Form1 last recorded at
    ''' that moment.
    ''' </summary>
    Dim FileLocation As String = Form1.LastPath
    ''' <summary>
    ''' Snapshot of the saved file; its Length and Attributes are the baseline that the editor text
    ''' is compared against.
    ''' </summary>
    Dim Inf As New FileInfo(FileLocation)
    ''' <summary>
    ''' Set only by CalculateNewfileSize, and Load reads it afterwards, so that call must come
    ''' first.
    ''' </summary>
    Dim NInf As FileInfo
    ''' <summary>
    ''' Looks up the extension key in HKEY_CLASSES_ROOT, takes its default value as a class name,
    ''' then returns that class key's default value, e.g. ".txt" to "txtfile" to "Text Document". If
    ''' there is no second match, the class name is returned; if there is no match at all, an empty
    ''' string is returned.
    ''' </summary>
    Public Shared Function GetFileExtType(ByVal fileExtension As String) As String
        Dim fileType As String = String.Empty
        Dim key As String = Nothing
        Dim subKeys As String() = Registry.ClassesRoot.GetSubKeyNames()

        For Each Sk In subKeys
            If (Not String.IsNullOrEmpty(Sk) AndAlso Sk.CompareTo(fileExtension) = 0) Then
                key = Sk
                Dim value As String
                ' A key with no default value gives an empty type.
                Using extKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(key)
                    value = extKey.GetValue("", String.Empty).ToString()
                End Using

                If (value.Length = 0) Then
                    Exit For
                End If

                If (fileType.Length = 0) Then
                    fileType = value
                    ' Reusing the parameter makes later loop passes match the class key instead of
                    ' the extension.
                    fileExtension = fileType
                Else
                    If (value.Length > 0) Then
                        fileType = value
                        Exit For
                    End If
                End If

            End If
        Next


        Return fileType
    End Function
    Private Sub SaveInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtFileLoc.Text = FileLocation
        lblType.Text = GetFileExtType(Path.GetExtension(FileLocation))
        RichTextBox1.Text = Inf.Attributes.ToString
        lblSize.Text = Inf.Length.ToString("N1", CultureInfo.InvariantCulture) & " bytes"
        lblNSize.Text = "Calculating Size..."
        CalculateNewfileSize()
        ' Difference between the temporary copy and the saved file, plus one; e.g. 1250 and 1000
        ' bytes give 251.
        Dim A As Long = NInf.Length - Inf.Length + 1L
        ' Replaces each "x" in the label's existing text, which raises lblISize_TextChanged to
        ' adjust the wording and colour.
        lblISize.Text = lblISize.Text.Replace("x", A.ToString("N1", CultureInfo.InvariantCulture))
    End Sub
    Public Function CalculateNewfileSize()
        Dim FileN As String = Path.GetFileName(FileLocation)
        ' Writes the editor text with a trailing line break to a temp file named after the
        ' original, so that its size on disk can be measured.
        Dim TempFileWriter As New StreamWriter(My.Computer.FileSystem.SpecialDirectories.Temp & "/" & FileN & ".tmp", False)
        TempFileWriter.WriteLine(Form1.RichTextBox1.Text)
        TempFileWriter.Close()
        Dim Info As New FileInfo(FileLocation)
        File.SetAttributes(My.Computer.FileSystem.SpecialDirectories.Temp & "/" & FileN & ".tmp", Info.Attributes)
        NInf = New FileInfo(My.Computer.FileSystem.SpecialDirectories.Temp & "/" & FileN & ".tmp")
        lblNSize.Text = Str(NInf.Length + 1L) & " bytes"
        ' The copied attributes may include read-only, which Delete refuses.
        File.SetAttributes(My.Computer.FileSystem.SpecialDirectories.Temp & "/" & FileN & ".tmp", FileAttributes.Normal)
        File.Delete(My.Computer.FileSystem.SpecialDirectories.Temp & "/" & FileN & ".tmp")
        Return Nothing
    End Function
    Private Sub lblISize_TextChanged(sender As Object, e As EventArgs) Handles lblISize.TextChanged
        ' A negative difference flips the wording and drops the sign, so -250 ends up as
        ' "decreased by 250".
        If lblISize.Text.Contains("-") Then
            lblISize.Text = lblISize.Text.Replace("increased", "decreased")
            lblISize.Text = lblISize.Text.Replace("-", "")
        ElseIf lblISize.Text.Contains("increased by 0 bytes") Then
            lblISize.Text = "File size has no change"
        End If
        If lblISize.Text.Contains("bytes bytes") Then
            lblISize.Text.Replace("bytes bytes", "bytes")
        End If
        ' N1 formatting of a whole number always ends in ".0", so this trims it from the displayed
        ' count.
        lblISize.Text = lblISize.Text.Replace(".0", "")
        If lblISize.Text.ToLower.Contains("increased") Then
            lblISize.ForeColor = Color.Red
        ElseIf lblISize.Text.ToLower.Contains("decreased") Then
            lblISize.ForeColor = Color.Green

        ElseIf lblISize.Text.ToLower.Contains("no change") Then
            lblISize.ForeColor = Color.DarkOrange
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub lblSize_TextChanged(sender As Object, e As EventArgs) Handles lblSize.TextChanged
        lblSize.Text = lblSize.Text.Replace(".0", "")
    End Sub

    Private Sub lblNSize_TextChanged(sender As Object, e As EventArgs) Handles lblNSize.TextChanged
        lblNSize.Text = lblNSize.Text.Replace(".0", "")
    End Sub
End Class
