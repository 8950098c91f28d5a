''' <summary>
''' A settings dialog that shows five on/off options as a checked list, a language list that behaves
''' as a single choice, and a preview of the board background. Option and language changes stay in
''' the controls and in SelectCi until Apply writes them to My.Settings, and every list event
''' recomputes IsChange to enable or disable Apply. Background image and color changes go straight
''' through Tablero instead. Reset checks the default values and then runs Apply, which closes the
''' form on that path.
''' </summary>
Public Class Config

    ''' <summary>
    ''' Permite detectar cuando se activa un item en la lista desplegable
    ''' </summary>
    Dim SaveIndex As Int32 = -1

    ''' <summary>
    ''' Permite detectar los eventos del teclado en la lista desplegable
    ''' </summary>
    Dim LastKey As Int32 = -1

    ''' <summary>
    ''' Lenguaje a colocar al presionar el botton aplicar
    ''' </summary>
    Dim SelectCi As String = My.Settings.Language
    ''' <summary>
    ''' Carga eventos en el formulario. Ej. Cargado del menú, Imágen de fondo
    ''' </summary>
    Private Sub Config_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Tablero.Icon           'Coloca el ícono de la aplicación al formulario Config
        ChangeLocaleCultureRunTime(Me, Nothing, Nothing, False)
        Tablero.ChangeFont(Me)
        LoadItems()
        With Me.ChkLstLanguage                      'Permite cargar los lenguajes Tablero
            .SelectionMode = SelectionMode.One
            .ClearSelected()
            For I As Integer = 0 To .Items.Count - 1
                ' The item text is expected to contain the saved language code. Checking an item
                ' raises ItemCheck, which stores its index and code in SaveIndex and SelectCi.
                If .Items(I).Contains(My.Settings.Language) Then
                    .SelectedIndex = I
                    .SetItemCheckState(I, CheckState.Checked)
                Else
                    .SetItemCheckState(I, CheckState.Unchecked)
                End If
            Next
        End With
        Me.PbBackGround.Image = Tablero.BackgroundImage
        ' Apply starts disabled whatever the ItemCheck handler computed while the list was being
        ' filled.
        Me.BtnApply.Enabled = False
    End Sub

    Private Sub LoadItems()
        With Me.ChkLstDecks
            .Visible = False
            .Items.Clear()
            ' The resource text is split on line feeds. The order of its lines must match indexes
            ' 0 to 4, which LoadItems, IsChange and BtnApply_Click all use to read or write the
            ' same five settings.
            .Items.AddRange(My.Resources.Text.CONFIG_CARDS.Split(vbLf))
            .Visible = True
            .SetItemChecked(0, My.Settings.InterpretationWindow)
            .SetItemChecked(1, My.Settings.ShowNumbers)
            .SetItemChecked(2, My.Settings.Effect)
            .SetItemChecked(3, My.Settings.SendLog)
            .SetItemChecked(4, My.Settings.StackShow)
        End With
    End Sub
    ''' <summary>
    ''' Permite cambiar la imágen de fondo
    ''' </summary>
    Private Sub PbBackGround_Click(sender As Object, e As EventArgs) Handles PbBackGround.Click
        ' The form is hidden while the picker runs, and an open Reading panel is closed and then
        ' restored around it. On success the preview gets a clone of the new image, and the color
        ' label goes back to transparent.
        Me.Hide()
        Dim isReadingForm = Reading.Visible
        If isReadingForm Then Tablero.ClosePanel()
        If Tablero.ChangeBackGround() Then
            PbBackGround.Image = Nothing
            PbBackGround.Image = Tablero.BackgroundImage.Clone
            Me.LblBackGroundColor.BackColor = Color.Transparent
        End If
        If isReadingForm Then Tablero.ShowFormInPanel(Reading)
        Me.Show()
    End Sub


    ''' <summary>
    ''' SaveIndex lets only the first event for a new index act. The SetItemChecked call below
    ''' raises ItemCheck again for the same index, and the guard ignores that second event. For
    ''' example, with SaveIndex 0, checking item 2 sets SaveIndex to 2 and SelectCi to item 2's
    ''' code.
    ''' </summary>
    Private Sub ChkLstLanguage_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ChkLstLanguage.ItemCheck
        If e.Index <> SaveIndex Then
            With ChkLstLanguage
                SaveIndex = e.Index
                .SetItemChecked(e.Index, True)
                SelectCi = ExtractLanguageCode(.Items(e.Index))
                Me.BtnApply.Enabled = IsChange()
            End With
        End If
    End Sub

    Private Sub ChkLstLanguage_Click(sender As Object, e As EventArgs) Handles ChkLstLanguage.Click
        AllChecked(sender, CheckState.Unchecked)
    End Sub

    ''' <summary>
    ''' NewState is converted to Boolean, so Unchecked gives False and any other value gives True.
    ''' </summary>
    Private Sub AllChecked(ChkLst As CheckedListBox, NewState As CheckState)
        With ChkLst
            For I As Integer = 0 To .Items.Count - 1
                .SetItemChecked(I, NewState)
            Next I
        End With
    End Sub


    Private Sub ChkLstDecks_SelectedValueChanged(sender As Object, e As EventArgs) Handles ChkLstDecks.SelectedValueChanged
        ' The status text is the selected option's caption followed by the on or off text for its
        ' current check.
        Tablero.StatusMessage(ChkLstDecks.GetItemText(ChkLstDecks.SelectedItem) & " " & If(ChkLstDecks.GetItemChecked(ChkLstDecks.SelectedIndex) = True, My.Resources.Text.STATUS_ON_TEXT, My.Resources.Text.STATUS_OFF_TEXT))
        Me.BtnApply.Enabled = IsChange()
    End Sub

    Private Sub ChkLstLanguage_KeyUp(sender As Object, e As KeyEventArgs) Handles ChkLstLanguage.KeyUp
        ' A key is ignored while it matches the last released key. When Space is released, every
        ' language item is unchecked.
        If LastKey <> e.KeyCode Then
            LastKey = e.KeyCode
            If e.KeyCode = Keys.Space Then AllChecked(sender, CheckState.Unchecked)
        End If
    End Sub

    ''' <summary>
    ''' Reads each setting by name and compares it with the check at the same index, stopping at the
    ''' first difference. For example, if ShowNumbers is True but item 1 is unchecked, the loop
    ''' stops at I = 1. The language is compared only when all five options match.
    ''' </summary>
    Private Function IsChange() As Boolean
        Dim Change As Boolean = False   'Se inicial a falso como supuesto
        Dim Items = {NameOf(My.Settings.InterpretationWindow), NameOf(My.Settings.ShowNumbers), NameOf(My.Settings.Effect), NameOf(My.Settings.SendLog), NameOf(My.Settings.StackShow)}
        For I As Integer = 0 To Items.Count() - 1
            Change = My.Settings(Items(I)) <> ChkLstDecks.GetItemChecked(I)
            If Change Then Exit For
        Next
        If Change = False Then  'Apenas si el supuesto es correcto continúa
            Change = My.Settings.Language <> ExtractLanguageCode(ChkLstLanguage.SelectedItem)
        End If
        Return Change
    End Function

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub LblBackGroundColor_Click(sender As Object, e As EventArgs) Handles LblBackGroundColor.Click
        Me.Hide()
        Tablero.ChangeColor()
        PbBackGround.Image = Tablero.BackgroundImage
        PbBackGround.BackColor = My.Settings.BackColor
        Me.LblBackGroundColor.BackColor = My.Settings.BackColor
        Me.Show()
    End Sub

    ''' <summary>
    ''' The defaults are all options checked except index 3 (SendLog), language item 0, and the
    ''' built-in background with no stored color or image.
    ''' </summary>
    Private Sub BtnReset_Click(sender As Object, e As EventArgs) Handles BtnReset.Click
        Me.BtnReset.Enabled = False
        AllChecked(ChkLstDecks, True)
        ChkLstDecks.SetItemChecked(3, False)
        AllChecked(ChkLstLanguage, CheckState.Unchecked)
        ChkLstLanguage.SetItemChecked(0, True)
        Tablero.BackgroundImage = My.Resources.Resources.background
        Me.PbBackGround.Image = My.Resources.Resources.background
        Me.LblBackGroundColor.BackColor = Color.Transparent
        My.Settings.BackColor = Color.Transparent
        My.Settings.BackGroundImage = Nothing
        ' Passing BtnReset as sender makes Apply close the form after saving.
        BtnApply_Click(BtnReset, e)
    End Sub

    Private Sub Config_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Tablero.DrawBorder(sender, e)
    End Sub
    ' Evento que guarda los valores seteados.
    Private Sub BtnApply_Click(sender As Object, e As EventArgs) Handles BtnApply.Click
        Me.BtnApply.Enabled = False
        With My.Settings
            'Save the Decks values
            .InterpretationWindow = Me.ChkLstDecks.GetItemCheckState(0) = Windows.Forms.CheckState.Checked
            .ShowNumbers = Me.ChkLstDecks.GetItemCheckState(1) = Windows.Forms.CheckState.Checked
            .Effect = Me.ChkLstDecks.GetItemCheckState(2) = Windows.Forms.CheckState.Checked
            .SendLog = Me.ChkLstDecks.GetItemCheckState(3) = Windows.Forms.CheckState.Checked
            .StackShow = Me.ChkLstDecks.GetItemCheckState(4) = Windows.Forms.CheckState.Checked
            .Save()
            ' The language is switched only when it differs. The deck list is then reloaded in the
            ' new language, and its checks are taken from the values just saved.
            If .Language <> SelectCi Then
                .Language = SelectCi
                Tablero.ChangeLanguage(SelectCi)
                ChangeLocaleCultureRunTime(Me, Nothing, Nothing, True)
                LoadItems()
            End If
            If .InterpretationWindow Then
                ' The Reading panel is opened only if it is hidden and the board is not in Design
                ' mode.
                If Reading.Visible = False AndAlso Tablero.Mode <> Tablero.Modes.Design Then
                    Tablero.ShowFormInPanel(Reading)
                End If
            Else
                If Reading.Visible Then Tablero.ClosePanel()
            End If
        End With
        ' Closing here does not stop the board refresh below, so Reset still recenters and
        ' redraws.
        If sender.Name = Me.BtnReset.Name Then Close()

        ' The board is recentered, and the deck and submenu are rebuilt so the saved options take
        ' effect.
        Tablero.CenterVertical()
        Tablero.CenterHorizontal()

        'Update card deck to apply changes
        Tablero.ChangeCardsDeck(Nothing)

        'Apply changes on menú
        Tablero.SubMenuShow(True)
    End Sub

End Class
