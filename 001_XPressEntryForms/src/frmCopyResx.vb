Imports System.Resources
Imports System.Threading
Imports System.Reflection
Imports System.IO
Imports Ralvaria.Utilities
Imports XPressBadge.Controls
Imports System.Globalization

Public Class frmCopyResx
    Dim m_assembly As Assembly = Nothing
    Dim m_resManager As ResourceManager = Nothing
    Dim m_culture As CultureInfo = Nothing
    ''' <summary>
    ''' Set per culture inside the copy loop and read by the recursive helpers, which take no
    ''' resource arguments of their own.
    ''' </summary>
    Dim m_entrySet As ResourceSet = Nothing
    Dim m_resxFilename As String = ""
    Dim m_resourceWriter As ResXResourceWriter = Nothing
    ''' <summary>
    ''' Keys are culture names used both to create cultures and to build file names; the display
    ''' values are not read in this file.
    ''' </summary>
    Dim m_cultureList As List(Of KeyValuePair(Of String, String)) = Nothing

#Region "Form Load"
    Private Sub frmCopyResx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtResxToCopy.Text = "frmSettings"
        txtFrmName.Text = "frmLogging"
        m_cultureList = GetSupportedCultureNamesAndInfo()
        m_assembly = Me.GetType.Assembly
    End Sub
#End Region

    Private Sub btnCopyRsx_Click(sender As Object, e As EventArgs) Handles btnCopyRsx.Click
        ' Any exception ends the whole run with a message, so cultures after the failing one get
        ' no file.
        Dim savedCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Dim savedUICulture As CultureInfo = Thread.CurrentThread.CurrentUICulture
        Try
            ' Base name example: "frmSettings" gives "XPressEntryForms.frmSettings", looked up in
            ' this form's assembly, whose resources are named after its root namespace.
            Dim strResxBaseName As String = "XPressEntryForms." & txtResxToCopy.Text.Trim
            m_resManager = New ResourceManager(strResxBaseName, m_assembly)
            Dim strNameSpace As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
            Dim strClassName As String = txtFrmName.Text.Trim
            ' The type name is the assembly's simple name, a dot and the typed class name; if no
            ' such type exists, CreateInstance gives Nothing and the first access to Controls
            ' throws, which the outer Catch reports.
            Dim objType As Form = CType(System.Reflection.Assembly.GetExecutingAssembly().CreateInstance((strNameSpace & "." & strClassName)), Form)

            For Each cultureDetail In m_cultureList
                Dim culture As String = cultureDetail.Key
                ' Neutral codes such as "fr" become a specific culture here, but the output file
                ' name still uses the list key.
                m_culture = CultureInfo.CreateSpecificCulture(culture)
                ' These thread cultures are restored when the run ends.
                Thread.CurrentThread.CurrentCulture = m_culture
                Thread.CurrentThread.CurrentUICulture = m_culture

                ' Retrieve the resource set for the appropriate culture.
                m_entrySet = m_resManager.GetResourceSet(Thread.CurrentThread.CurrentCulture, True, True)
                ' Example: path text "D:\x\frmLogging" and culture "fr" give
                ' "D:\x\frmLogging.fr.resx"; a relative path resolves against the current
                ' directory.
                m_resxFilename = IO.Path.GetFullPath(txtFilePath.Text.Trim & "." & culture & ".resx")
                m_resourceWriter = New System.Resources.ResXResourceWriter(m_resxFilename)
                Try
                    ' Only the form's top-level controls are listed here; nested controls are
                    ' reached by recursion.
                    For Each ctrl As System.Windows.Forms.Control In objType.Controls
                        CopyResxForControl(ctrl)
                    Next
                    m_resourceWriter.Generate()
                Catch
                    ' A failed culture leaves no partial file, because the writer is closed and
                    ' the file deleted before the exception goes on.
                    m_resourceWriter.Close()
                    IO.File.Delete(m_resxFilename)
                    Throw
                End Try
                m_resourceWriter.Close()
                MsgBox("Resx file copied for " & culture)
            Next


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Thread.CurrentThread.CurrentCulture = savedCulture
            Thread.CurrentThread.CurrentUICulture = savedUICulture
        End Try
    End Sub


    Private Sub CopyResxForMenu(mi As ToolStripMenuItem)
        Dim mstripname As String = mi.Name
        ' An item with an empty name, or the name ".", is skipped together with all its submenus.
        If Not String.IsNullOrEmpty(mstripname) And mstripname <> "." Then
            ' The whole resource set is scanned once per menu item, so work grows with items times
            ' entries.
            Dim entryEnum As System.Collections.IDictionaryEnumerator = m_entrySet.GetEnumerator()
            While (entryEnum.MoveNext())
                Dim entry As DictionaryEntry
                entry = CType(entryEnum.Current, DictionaryEntry)
                ' Keys must start with the name and a dot, optionally after ">>".
                If (entry.Key.ToString.StartsWith(mstripname & ".", StringComparison.Ordinal) OrElse entry.Key.ToString.StartsWith(">>" & mstripname & ".", StringComparison.Ordinal)) Then
                    Dim entryNode As New ResXDataNode(entry.Key.ToString(), entry.Value)
                    ' Add entryNode to resxWriter here.
                    m_resourceWriter.AddResource(entryNode)
                End If

            End While

            If mi.HasDropDownItems Then
                For Each sub_mi In mi.DropDownItems
                    ' The exact type test leaves out separators and any class derived from
                    ' ToolStripMenuItem.
                    If sub_mi.GetType = GetType(ToolStripMenuItem) Then
                        Dim subtoolMenu As ToolStripMenuItem = CType(sub_mi, ToolStripMenuItem)
                        CopyResxForMenu(subtoolMenu)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub CopyResxForControl(ctrl As System.Windows.Forms.Control)

        ' Only an exact MenuStrip takes this branch; a derived menu strip is handled as a plain
        ' control, whose Items are not visited.
        If ctrl.GetType = GetType(System.Windows.Forms.MenuStrip) Then
            Dim Mstrip As MenuStrip = CType(ctrl, MenuStrip)
            ' Top-level items that are not a ToolStripMenuItem are skipped here.
            For Each toolItem As ToolStripItem In Mstrip.Items
                If TypeOf toolItem Is ToolStripMenuItem Then
                    CopyResxForMenu(CType(toolItem, ToolStripMenuItem))
                End If
            Next
        ElseIf ctrl IsNot Nothing Then
            Dim CtrlText As String = ctrl.Name & "."
            ' CtrlText always ends with a dot, so only a control with an empty Name gives "." and
            ' is skipped with all its children.
            If Not String.IsNullOrEmpty(CtrlText) And CtrlText <> "." Then

                ' Example: for "btnSave." the keys "btnSave.Text" and ">>btnSave.Name" match, but
                ' "btnSaveAll.Text" does not.
                Dim entryEnum As System.Collections.IDictionaryEnumerator = m_entrySet.GetEnumerator()
                While (entryEnum.MoveNext())
                    Dim entry As DictionaryEntry
                    entry = CType(entryEnum.Current, DictionaryEntry)
                    ' Keys must start with this name and a dot, optionally after ">>".
                    If (entry.Key.ToString.StartsWith(CtrlText, StringComparison.Ordinal) OrElse entry.Key.ToString.StartsWith(">>" & CtrlText, StringComparison.Ordinal)) Then
                        Dim entryNode As New ResXDataNode(entry.Key.ToString(), entry.Value)
                        ' Add entryNode to resxWriter here.
                        m_resourceWriter.AddResource(entryNode)
                    End If
                End While

                If ctrl.Controls.Count > 0 Then
                    For Each ctrl2 As System.Windows.Forms.Control In ctrl.Controls
                        CopyResxForControl(ctrl2)
                    Next

                End If

            End If
        End If

    End Sub

    Private Sub txtFrmName_TextChanged(sender As Object, e As EventArgs) Handles txtFrmName.TextChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnSelectFile.Click
        ' The dialog opens in a fixed folder each time.
        OpenFileDialog1.InitialDirectory = "D:\Ralvaria\xpe\XpressEntry\Settings"
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Filter = "Visual Basic Files|*.vb"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim FilePath As String = OpenFileDialog1.SafeFileName
            txtFrmName.Text = IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName)
            ' Sets the output prefix as folder plus form name; selecting "D:\x\frmLogging.vb"
            ' gives "D:\x\frmLogging", which the copy loop extends with culture and ".resx".
            txtFilePath.Text = IO.Path.GetDirectoryName(OpenFileDialog1.FileName) & "\" & txtFrmName.Text
            Console.WriteLine("******" & IO.Path.GetDirectoryName(OpenFileDialog1.FileName))
        End If
    End Sub

    Public Function GetSupportedCultureNamesAndInfo() As List(Of KeyValuePair(Of String, String))
        Dim cultureList As List(Of KeyValuePair(Of String, String)) = New List(Of KeyValuePair(Of String, String))
        cultureList.Add(New KeyValuePair(Of String, String)("en-US", "English (الإنكليزيةؑ)"))
        cultureList.Add(New KeyValuePair(Of String, String)("ar-SA", "Arabic (العربية)"))
        cultureList.Add(New KeyValuePair(Of String, String)("fr", "French"))
        cultureList.Add(New KeyValuePair(Of String, String)("es", "Spanish"))
        cultureList.Add(New KeyValuePair(Of String, String)("it-IT", "Italian(Italy)"))
        cultureList.Add(New KeyValuePair(Of String, String)("ja", "Japanese"))
        cultureList.Add(New KeyValuePair(Of String, String)("pt", "Portuguese"))
        cultureList.Add(New KeyValuePair(Of String, String)("de", "German"))
        cultureList.Add(New KeyValuePair(Of String, String)("zh", "Chinese"))
        Return cultureList
    End Function

End Class
