' Keeps the current culture and database connection string as module-wide state, and switches a
' form's texts to another culture at runtime. ChangeLocaleCultureRunTime sets the thread and
' resource culture, then reapplies the form's resources to the form, to every nested control
' gathered by GetListControls, and to the menu items gathered by GetListMenuItems and
' GetListStripItem. Only after that succeeds does it store the culture and call
' ChangeLocaleDataBaseName, which puts a per-culture connection string in LastConnectionString.
' The menu helpers read culture codes from the end of the language menu item captions.
Imports System.Globalization
Imports System.Threading

Module Language 'Variables Globales del proyecto
    Public DefaultConnectionString As String = My.Settings.TAROTConnectionString
    Public LastCulture As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

    Public LastConnectionString As String = DefaultConnectionString
    ''' <summary>
    ''' Computed once when the module starts; nothing in this module updates it after a culture
    ''' change.
    ''' </summary>
    Public DataBaseName As String = GetDataBaseName(DefaultConnectionString)

#Region "LOCALIZACION: CULTURA E IDIOMAS"
    Friend Function ChangeLocaleDataBaseName(Optional ByVal Culture As String = Nothing) As String
        ' A VB string compared with = Nothing is also true for "", so an empty culture falls back
        ' to LastCulture too.
        If Culture = Nothing Then Culture = Language.LastCulture.ToString
        ' The culture plus a dot goes right after the last "." in the default string, e.g. "fr-FR"
        ' inserts "fr-FR."; for "es-ES" the replace empties the insert, so the default string is
        ' returned unchanged.
        Dim ConnectionString As String = DefaultConnectionString.Insert(DefaultConnectionString.LastIndexOf(".") + 1, (Culture.ToString & ".").Replace("es-ES.", ""))

        LastConnectionString = ConnectionString 'Synchronize database name
        Return ConnectionString
    End Function

    Friend Function GetDataBaseName(Optional ConnectionString As String = Nothing) As String
        If IsNothing(ConnectionString) Then ConnectionString = LastConnectionString
        ' Takes the text after the first backslash up to the first ";", e.g. "A\Name;B" gives
        ' "Name"; with no backslash the whole string is used, and with no ";" Remove(-1) throws.
        Dim DB As String = ConnectionString.Substring(ConnectionString.IndexOf("\") + 1)
        DB = DB.Remove(DB.IndexOf(";"))
        Return DB
    End Function

    Friend Function GetCultureFromMenu(ItemsLanguage As Object) As String
        Dim Cultura As String = ""
        If TypeOf ItemsLanguage Is ToolStripMenuItem Then
            Dim Menu As ToolStripMenuItem = ItemsLanguage
            For Each item In Menu.DropDownItems
                If TypeOf item Is ToolStripMenuItem AndAlso item.Checkstate = CheckState.Checked Then
                    ' Captions must end in a five-character code and one closing character, e.g.
                    ' "Français [fr-FR]" gives "fr-FR"; shorter captions throw. The result stays
                    ' "" if nothing is checked or the object is neither menu type.
                    Cultura = item.Text.Substring(item.Text.Length - 6, 5)
                    Exit For
                End If
            Next
        ElseIf TypeOf ItemsLanguage Is MenuItem Then
            Dim Menu As MenuItem = ItemsLanguage
            For Each item In Menu.MenuItems
                If TypeOf item Is MenuItem AndAlso item.Checked Then
                    Cultura = item.Text.Substring(item.Text.Length - 6, 5)
                    Exit For
                End If
            Next
        End If
        Return Cultura
    End Function

    Friend Function GetCulturesFromMenu(ItemsLanguage As Object) As List(Of String)
        Dim Cultura As New List(Of String)

        If TypeOf ItemsLanguage Is ToolStripMenuItem Then
            Dim MenuItems As ToolStripMenuItem = ItemsLanguage
            ' Any drop-down item is walked; only menu items give a culture.
            For Each Menu As ToolStripItem In MenuItems.DropDownItems
                ' Codes are returned in menu order, with the same caption format as
                ' GetCultureFromMenu.
                If TypeOf Menu Is ToolStripMenuItem Then Cultura.Add(Menu.Text.Substring(Menu.Text.Length - 6, 5))
            Next
        End If
        If TypeOf ItemsLanguage Is MenuItem Then
            Dim MenuItems As MenuItem = ItemsLanguage
            For Each Menu In MenuItems.MenuItems
                If TypeOf Menu Is MenuItem Then Cultura.Add(Menu.Text.Substring(Menu.Text.Length - 6, 5))
            Next
        End If
        Return Cultura
    End Function

    ''' <summary>Change the culture at runtime
    ''' <para>Cambia la cultura durante la ejecución</para>
    ''' </summary>
    Friend Function ChangeLocaleCultureRunTime(ByVal Frm As Form, Optional Ci As CultureInfo = Nothing,
                                               Optional ToolTip As ToolTip = Nothing, Optional Hide As Boolean = True) As Boolean
        If Ci Is Nothing Then Ci = Language.LastCulture
        ' Reapplying "$this" can set properties stored for the form, so its position is saved and
        ' put back at the end.
        Dim SL As Point = Frm.Location
        If Hide Then Frm.Visible = False
        Dim Changed As Boolean = True
        Try
            Thread.CurrentThread.CurrentCulture = Ci
            My.Resources.Text.Culture = Ci

            Dim FormResources As New ComponentModel.ComponentResourceManager(Frm.GetType())
            ' "$this" is the resource key prefix for the form's own properties.
            FormResources.ApplyResources(Frm, "$this", Ci)

            Dim ListControl As List(Of Control) = GetListControls(Frm)
            For Each ctr As Control In ListControl
                FormResources.ApplyResources(ctr, ctr.Name, Ci)
                If TypeOf ctr Is MenuStrip Then
                    ' Menu items are not in the Controls tree, so each MenuStrip's items and
                    ' submenus are walked separately.
                    Dim ListMenuItems As List(Of ToolStripMenuItem) = GetListMenuItems(ctr)
                    For Each MenuPrincipal In ListMenuItems
                        FormResources.ApplyResources(MenuPrincipal, MenuPrincipal.Name, Ci)
                        If MenuPrincipal.DropDownItems.Count > 0 Then
                            Dim MenuItems As List(Of ToolStripItem) = GetListStripItem(MenuPrincipal)
                            For Each Menu In MenuItems
                                FormResources.ApplyResources(Menu, Menu.Name, Ci)
                            Next
                        End If
                    Next
                End If
                If Not IsNothing(ToolTip) Then
                    ' The key is the control name plus ".ToolTip"; a missing key gives Nothing.
                    Dim s As String = FormResources.GetString(ctr.Name & ".ToolTip", Ci)
                    ToolTip.SetToolTip(ctr, s)
                End If

            Next

            ' Stored only after every resource was applied, so a failure leaves the previous
            ' culture to restore below.
            LastCulture = Ci
            ' The returned string is not used; the call matters for updating LastConnectionString.
            ChangeLocaleDataBaseName(Ci.ToString) 'Cambia el nombre de la base de datos

        Catch ex As CultureNotFoundException
            Changed = False
            MsgBox(String.Format("Culture {0} not valid!", Ci.Name), MsgBoxStyle.Critical)

        Catch ex As Exception
            Changed = False
            MsgBox("Error change culture!", MsgBoxStyle.Critical)
            Common.ErrorLog(ex)
        End Try
        ' On failure the thread and the texts go back to the culture still stored.
        If Not Changed Then Thread.CurrentThread.CurrentCulture = LastCulture : My.Resources.Text.Culture = LastCulture

        Frm.Location = SL
        If Hide Then Frm.Visible = True
        ' Lets the form repaint with its new texts before returning.
        My.Application.DoEvents()
        Return Changed
    End Function

    Friend Function GetListControls(ByVal ParentContainer As Control) As List(Of Control)
        If ParentContainer Is Nothing Then Return Nothing
        Dim Lista As New List(Of Control)
        ' Enumerate all child controls.
        For Each ctrl As Control In ParentContainer.Controls
            Lista.Add(ctrl)
            ' Depth-first: each control comes before its own children; the recursive call never
            ' gets Nothing.
            Lista.AddRange(GetListControls(ctrl))
        Next
        Return Lista ' Use with Form
    End Function

    Friend Function GetListMenuItems(ByVal ParentContainer As MenuStrip) As List(Of ToolStripMenuItem)
        If ParentContainer Is Nothing Then Return Nothing
        Dim Lista As New List(Of ToolStripMenuItem)
        For Each ctrl In ParentContainer.Items
            ' Only menu items are listed; separators, boxes and other items are left out.
            If TypeOf ctrl Is ToolStripMenuItem Then Lista.Add(ctrl)
        Next
        Return Lista ' Use with Form
    End Function

    Friend Function GetListStripItem(ByVal ParentContainer As ToolStripMenuItem) As List(Of ToolStripItem)
        If ParentContainer Is Nothing Then Return Nothing
        Dim Lista As New List(Of ToolStripItem)
        For Each ctrl In ParentContainer.DropDownItems
            If TypeOf ctrl Is ToolStripMenuItem Then
                Lista.Add(ctrl)
                ' Nested submenus are added right after their parent item.
                If ctrl.DropDownItems.Count > 0 Then Lista.AddRange(GetListStripItem(ctrl))
            End If
        Next
        Return Lista ' Use with Form
    End Function

    Friend Function ExtractLanguageCode(ItemLanguageText As String) As String
        ' Reads five characters after the first "[", e.g. "English [en-US]" gives "en-US"; with no
        ' "[" it reads from the start.
        Return ItemLanguageText.Substring(ItemLanguageText.IndexOf("[") + 1, 5)
    End Function

#End Region

End Module
